' Converts V50 weekly timer data, lunch time and overtime parameters to the V20 model by chaining
' three converters: V50 to V30, V30 to V23, then V23 to V20. Each item method starts both
' intermediate results as Nothing, so the first two hops get no existing object to fill, and only
' the last hop writes into the caller's dest. ConvertList nests the three list converters in one
' expression. The methods are shared and keep no state, so they can be called in any order.
Namespace V50toV20.Admin
Public Class CWeeklyTimer

    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because this starts as Nothing, the V50-to-V30 hop gets no existing object, and the
        ' value it returns is what the next hop uses.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

        resultV30 = V50toV30.Admin.CWeeklyTimer.ConvertItem(source, resultV30)

        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

        ' The final hop receives only this V23 result and dest, so a field that the earlier hops
        ' do not carry over cannot reach dest from source.
        resultV23 = V30toV23.Admin.CWeeklyTimer.ConvertItem(resultV30, resultV23)

        ' Because dest is ByRef, a caller that passes Nothing also gets this new object back in
        ' its own variable.
        If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(resultV23, dest)

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' sourceList is not checked for Nothing here, so what happens on Nothing depends on the
        ' V50-to-V30 list converter.
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V30toV23.Admin.CWeeklyTimer.ConvertList(V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList))

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(resultV23)
    End Function

    Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        resultV30 = V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, resultV30)

        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        resultV23 = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(resultV30, resultV23)

        ' As in ConvertItem, dest is created only when it is Nothing, so an object the caller
        ' already holds is passed on to the final hop to be filled.
        If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(resultV23, dest)
    End Function

    Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        resultV30 = V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, resultV30)

        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        resultV23 = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(resultV30, resultV23)

        ' Overtime follows the same order, and the V23-to-V20 hop is the only one that sees dest.
        If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(resultV23, dest)
    End Function

End Class
End Namespace
