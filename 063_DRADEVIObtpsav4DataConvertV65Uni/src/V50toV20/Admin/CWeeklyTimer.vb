' Converts V50 weekly-timer settings, their setting list, lunch time and overtime down to V20 by
' passing each value through the V50-to-V30, V30-to-V23 and V23-to-V20 converters in that order.
' Each stage's return value becomes the next stage's source, and the intermediate targets begin as
' Nothing. ConvertItem, ConvertLunchTime and ConvertOverTime create a new V20 object when dest is
' Nothing before the final stage; because dest is ByRef, the caller's variable then holds that
' object. ConvertList takes no target and returns whatever the last list converter returns.
Namespace V50toV20.Admin
Public Class CWeeklyTimer

    ''' <param name="source">コピー元情報</param>
    ''' <param name="dest">コピー先情報</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim _V30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        ' The V30 result is the only input to the V23 stage below; the V50 source is not read
        ' again after this call.
        Dim _V30_V20 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, _V30)

        Dim _V23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        Dim _V23_V20 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(_V30_V20, _V23)

        ' The target is allocated only after both intermediate stages, so only the final
        ' V23-to-V20 step writes into the caller's object.
        If dest Is Nothing Then
            dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(_V23_V20, dest)
    End Function

    ''' <param name="sourceList">コピー元情報</param>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim _V23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList))

        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(_V23)
    End Function

    ''' <param name="source">コピー元情報</param>
    ''' <param name="dest">コピー先情報</param>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim _V30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        Dim _V30_V20 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, _V30)

        Dim _V23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        Dim _V23_V20 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(_V30_V20, _V23)

        If dest Is Nothing Then
            ' Follows the same allocation rule as ConvertItem: a Nothing dest is replaced by a new
            ' lunch-time object that the caller also receives.
            dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(_V23_V20, dest)
    End Function

    ''' <param name="source">コピー元情報</param>
    ''' <param name="dest">コピー先情報</param>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim _V30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        Dim _V30_V20 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, _V30)

        Dim _V23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        Dim _V23_V20 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(_V30_V20, _V23)

        If dest Is Nothing Then
            ' A Nothing dest becomes a new overtime object before the final stage fills it.
            dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(_V23_V20, dest)
    End Function
End Class
End Namespace
