' Converts weekly timer settings from DataObjectV23 to DataObjectV401 by forwarding each call
' unchanged to DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer. ConvertItem handles a
' whole CWeeklyTimer. ConvertList, ConvertLunchTime and ConvertOverTime handle the Parameter types
' (a setting collection, lunch time and over time) separately, so a caller can convert one of them
' alone. Nothing is held between calls, and the methods need no call order.
Namespace V23toV401.Admin

    '*********************************************************************************
    ' * 
    ' * Class for Convert the Object of the V2 CWeeklyTimer to the Object of the V4 CWeeklyTimer
    ' * 
    ' * [4.0.0.0]  '13/07/16
    ' * 
    ' *********************************************************************************/
    Public Class CWeeklyTimer

        '4.0.0
#Region "ConvertItem"

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

#End Region

#Region "ConvertList"

        ''' <summary>
        ''' No destination collection is accepted, so this call cannot merge into an existing
        ''' collection; it returns the callee's collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertList(source)

        End Function

#End Region

#Region "ConvertLunchTime"

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' dest goes through ByRef, matching ConvertItem and ConvertOverTime.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

#End Region

#Region "ConvertOverTime"

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

#End Region

    End Class ' CWeeklyTimer
End Namespace
