Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace V41toV401.Admin
''' <summary>
''' Converts weekly-timer settings from 4.1 to 4.0.1. ConvertItem copies the display flags itself
''' and sends each time block to the helpers below, which delegate to DataConvertV41.
''' </summary>
Public Class CWeeklyTimer

    ''' <summary>
    ''' Item To Item
    ''' </summary>
    ''' <param name="source">source Object</param>
    ''' <param name="dest">destination Object</param>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Start Enable/Disable
        dest.StartDisp.RestrictDate = source.StartDisp.RestrictDate
        ' These writes go into dest's existing StartDisp and EndDisp, so dest and both display
        ' objects must already exist. A Nothing one throws NullReferenceException.
        dest.StartDisp.RestrictTime = source.StartDisp.RestrictTime
        ' End Enable/Disable
        dest.EndDisp.RestrictDate = source.EndDisp.RestrictDate
        dest.EndDisp.RestrictTime = source.EndDisp.RestrictTime
        ' Start Operate Time
        dest.StartPermitTime = ConvertOverTime(source.StartPermitTime, dest.StartPermitTime)
        ' End Operate Time
        dest.EndPermitTime = ConvertOverTime(source.EndPermitTime, dest.EndPermitTime)
        ' Lunch Time
        dest.LunchTime = ConvertLunchTime(source.LunchTime, dest.LunchTime)
        ' Over Time 
        dest.TimeExtension = ConvertOverTime(source.TimeExtension, dest.TimeExtension)

        ' dest itself is never reassigned here. The same instance comes back with each time field
        ' set to the helper's result.
        Return dest
    End Function

    ''' <summary>
    ''' Collection To Collection
    ''' </summary>
    ''' <param name="sourceList">source Object</param>
    ''' <returns>destination object</returns>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.Admin.CWeeklyTimer.ConvertList(sourceList)
    End Function

    ''' <summary>
    ''' Lunch Time Item To Item
    ''' </summary>
    ''' <param name="source">source Object</param>
    ''' <param name="dest">destination object</param>
    ''' <returns>destination object</returns>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    ''' <summary>
    ''' Over / Extension  Time Item To Item
    ''' </summary>
    ''' <param name="source">source Object</param>
    ''' <param name="dest">destination object</param>
    ''' <returns>destination object</returns>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Serves StartPermitTime, EndPermitTime and TimeExtension alike, because all three are
        ' COverTime.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function

End Class
End Namespace
