Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent

Namespace V20toV41.Admin
''' <summary>
''' V2.0 to V4.1 weekly timer data goes to the V4.1 converter in one call for each method. No
''' intermediate versions are built here.
''' </summary>
Public Class CWeeklyTimer
    ''' <summary>
    ''' Convert for clone object data
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object</param>
    ''' <remarks>Convert from object type V2.0 to V4.1</remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim objV3WeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer           'Object as V4 object type

        'Convert for clone object data
        objV3WeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)
        Return objV3WeeklyTimer

    End Function
    ''' <summary>
    ''' Convert for clone object data
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <returns>Data Object V4.1</returns>
    ''' <remarks>Convert from object type V2.0 to V4.1</remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objV3WeeklyTimerList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection           'Object as V4 object type

        'Convert for clone object data
        objV3WeeklyTimerList = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertList(source)
        Return objV3WeeklyTimerList

    End Function
    ''' <summary>
    ''' Convert for clone object data
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <returns>Data Object V4.1</returns>
    ''' <remarks>Convert from object type V2.0 to V4.1</remarks>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim objV3LunchTime As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime           'Object as V4 object type

        'Convert for clone object data
        objV3LunchTime = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        Return objV3LunchTime

    End Function
    ''' <summary>
    ''' Convert for clone object data
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <returns>Data Object V4.1</returns>
    ''' <remarks>Convert from object type V2.0 to V4.1</remarks>
    Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim objV3OverTime As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime           'Object as V4 object type

        'Convert for clone object data
        objV3OverTime = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        Return objV3OverTime

    End Function
End Class
End Namespace
