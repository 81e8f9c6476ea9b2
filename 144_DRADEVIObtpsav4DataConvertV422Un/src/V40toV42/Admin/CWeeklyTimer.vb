' Converts V40 weekly timer settings to V42 by delegating each call to the same-named method in
' DataConvertV42.UnityToUnity.V40toV42.Admin.CWeeklyTimer. The calls cover the whole timer, its
' setting collection, and its lunch-time and overtime parameters. Each method returns the
' delegate's result unchanged. The ByRef dest arguments are passed straight through, so the
' caller's variable sees any reference the delegate assigns.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Namespace V40toV42.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As V40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V42.Device.AdminSetting.Permanent.CWeeklyTimer) As V42.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DataConvertV42.UnityToUnity.V40toV42.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' The collection form takes no destination and returns whatever collection the delegate
        ''' builds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DataConvertV42.UnityToUnity.V40toV42.Admin.CWeeklyTimer.ConvertList(source)
        End Function


        Public Shared Function ConvertLunchTime(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DataConvertV42.UnityToUnity.V40toV42.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function


        Public Shared Function ConvertOverTime(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V42.Device.AdminSetting.Permanent.Parameter.COverTime) As V42.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DataConvertV42.UnityToUnity.V40toV42.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class
End Namespace
