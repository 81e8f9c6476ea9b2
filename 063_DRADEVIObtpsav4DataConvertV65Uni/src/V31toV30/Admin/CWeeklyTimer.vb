' Converts V31 weekly timer settings to V30 form. Each member forwards to the same-named member of
' the V31 converter library and returns its result. ConvertItem handles the whole timer and
' ConvertList the setting collection, while ConvertLunchTime and ConvertOverTime handle the lunch
' and overtime parts. The class holds no state, so the members can be called independently and in
' any order.
Imports CWeeklyTimer30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
Imports CWeeklyTimer31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
Imports CWeeklyTimerSettingCollection30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports CWeeklyTimerSettingCollection31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports CLunchTime30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports CLunchTime31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports COverTime30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
Imports COverTime31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
Imports CWeeklyTimerConverterV31 = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer

Namespace V31toV30.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' The target is taken ByRef and handed on unchanged, and the library's return value is passed
    ''' back as is.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As CWeeklyTimer31, ByRef dest As CWeeklyTimer30) As CWeeklyTimer30
        Return CWeeklyTimerConverterV31.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection31) As CWeeklyTimerSettingCollection30
        Return CWeeklyTimerConverterV31.ConvertList(sourceList)
    End Function

    ''' <summary>
    ''' Like ConvertItem, the lunch and overtime converters take their target ByRef and hand it to
    ''' the library unchanged.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As CLunchTime31, ByRef dest As CLunchTime30) As CLunchTime30
        Return CWeeklyTimerConverterV31.ConvertLunchTime(source, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As COverTime31, ByRef dest As COverTime30) As COverTime30
        Return CWeeklyTimerConverterV31.ConvertOverTime(source, dest)
    End Function

End Class
End Namespace
