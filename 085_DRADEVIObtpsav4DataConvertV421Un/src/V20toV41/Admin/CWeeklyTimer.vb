' Passes v2.0 weekly timer data, including its setting collection and its lunch and overtime
' parameters, to the DataConvertV41 UnityToUnity V20toV41 weekly timer converter and returns its
' results unchanged. Behaviour on Nothing or empty input is therefore that converter's.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Namespace V20toV41.Admin
Public Class CWeeklyTimer

#Region "Convert Method"

    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
        Return DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Returns the collection produced by the delegated call; there is no destination to fill.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Return DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertList(source)
    End Function

    ''' <summary>
    ''' The lunch and overtime converters forward dest ByRef, as ConvertItem does.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        Return DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
        Return DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function

#End Region

End Class
End Namespace
