' Converts V41 weekly timer settings to V34 form: the whole timer, its setting collection, and its
' lunch-time and overtime parts. Every method forwards its arguments unchanged to the matching
' DataConvertV41.UnityToUnity.V41toV34.Admin.CWeeklyTimer method, so results, null handling and
' field mapping are all decided there.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace V41toV34.Admin
Public Class CWeeklyTimer

#Region "PSA-->ROM"

    ''' <summary>
    ''' The ByRef dest reaches the callee as the same variable, so a replacement object created
    ''' there also updates the caller's reference.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
        Return DataConvertV41.UnityToUnity.V41toV34.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Takes no destination argument; the V34 collection comes only from the return value.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DataConvertV41.UnityToUnity.V41toV34.Admin.CWeeklyTimer.ConvertList(sourceList)
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return DataConvertV41.UnityToUnity.V41toV34.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    ''' <summary>
    ''' Uses the same ByRef pass-through as ConvertItem, applied to the overtime part.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
        Return DataConvertV41.UnityToUnity.V41toV34.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function

#End Region

End Class
End Namespace
