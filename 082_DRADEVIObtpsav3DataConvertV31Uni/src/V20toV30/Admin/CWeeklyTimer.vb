Imports V3030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V2020 = DRADEVIO.bt.psa.v2.DataObject
Imports V3130 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Namespace V20toV30.Admin

''' <summary>
''' Converts weekly timer settings from V2.0 to V3.0, always through V2.3, because the V3.0
''' converters accept only V2.3 types. The V2.0-to-V2.3 hop must run first. ConvertItem,
''' ConvertLunchTime and ConvertOverTime each start from a V2.3 target of Nothing, so no earlier
''' intermediate object is reused. The caller's ByRef dest goes only to the second hop, and whatever
''' that hop returns is returned unchanged. ConvertList takes no destination and returns the
''' collection built by the V2.3-to-V3.0 converter. Failures, empty input and Nothing input are
''' handled, if at all, inside the called converters.
''' </summary>
Public Class CWeeklyTimer
    ''' <summary>
    ''' Convert CWeekly Timer item from v20 object to v3 object
    ''' </summary>
    ''' <param name="source">v20 source</param>
    ''' <param name="dest">v3 dest</param>
    ''' <returns>v3 dest object if dest is nothing</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V2020.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                          ByRef dest As V3030.Device.AdminSetting.Permanent.CWeeklyTimer) As V3030.Device.AdminSetting.Permanent.CWeeklyTimer
        '-------Create v23 object
        Dim _v23Device As V23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        '-------Convert v20 object to v23 object
        _v23Device = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, _v23Device)
        '--------Convert from v23 object to v3 object
        Return DataConvertV31.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(_v23Device, dest)
    End Function
    ''' <summary>
    ''' Convert CWeeklyTimerSettingCollection from v20 object to v3 object
    ''' </summary>
    ''' <param name="source">v20 collection</param>
    ''' <returns>v3 collection</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As V2020.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V3030.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        '--------Convert from v20 to v23
        Dim _v23List As V23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
        '----Convert from v23 to v30 and  return results
        Return DataConvertV31.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(_v23List)
    End Function
    ''' <summary>
    ''' Convert CLunchTime object from v20 to v3
    ''' </summary>
    ''' <param name="source">v20 source object </param>
    ''' <param name="dest">v3 dest object </param>
    ''' <returns>v3 dest object if dest is nothing</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As V2020.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                 ByRef dest As V3030.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V3030.Device.AdminSetting.Permanent.Parameter.CLunchTime
        '------Create v23 object 
        Dim _v23Time As V23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        '-----Convert V20 to V23
        _v23Time = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, _v23Time)
        '-----Convert V23 to V3
        Return DataConvertV31.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(_v23Time, dest)
    End Function
    ''' <summary>
    ''' Convert COverTime object from v20 to v3
    ''' </summary>
    ''' <param name="source">v20 source object </param>
    ''' <param name="dest">v3 dest object </param>
    ''' <returns>v3 dest object if dest is nothing</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As V2020.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As V3030.Device.AdminSetting.Permanent.Parameter.COverTime) As V3030.Device.AdminSetting.Permanent.Parameter.COverTime
        '------Create v23 object 
        Dim _v23Time As V23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        '-----Convert V20 to V23
        _v23Time = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, _v23Time)
        '-----Convert V23 to V3
        Return DataConvertV31.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(_v23Time, dest)
    End Function
End Class
End Namespace
