' Converts V61 weekly-timer, lunch-time and overtime settings to V23 in two steps through V30
' types. Each method first gets a V30 intermediate from the V61→V30 converter, then hands it to
' the V30→V23 converter of the same name. The single-item methods make sure a V23 destination
' exists before the second step, so that step always writes into an object the caller can see
' through the ByRef parameter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V61toV23.Admin
    Public Class CWeeklyTimer

#Region "Convert an object to another"

        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim oItemSupper As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            oItemSupper = UnityToUnity.V61toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' Creating dest here means the V30→V23 step always gets a target. Because dest is
            ' ByRef, the caller's variable ends up referring to it.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(oItemSupper, dest)

        End Function

        ''' <summary>
        ''' Unlike the item methods, there is no destination to prepare; the returned collection
        ''' comes from the V30→V23 step.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim oListSupper As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            oListSupper = UnityToUnity.V61toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(oListSupper)

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim oItemSupper As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            oItemSupper = UnityToUnity.V61toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            ' Same pattern as ConvertItem: make sure the V23 lunch-time object exists, then let
            ' the V30→V23 step fill it.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(oItemSupper, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim oItemSupper As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            oItemSupper = UnityToUnity.V61toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            ' Same pattern for overtime: the V23 target is created when missing before the second
            ' step fills it.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(oItemSupper, dest)

        End Function

#End Region

    End Class
End Namespace
