' Upgrades weekly timer settings and their parts (timer setting list, lunch time, over time) from
' V2.0 to V5.3. For each, it calls the matching V2.0-to-V2.3, V2.3-to-V3.0 and V3.0-to-V5.3
' converter. Data types are written with full namespaces because only the converter namespaces are
' aliased. The item and part converters pass Nothing as destination to the two inner stages and
' give the caller's dest only to the final one.
Imports CV20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports CV23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports CV30toV53 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV53

Namespace V20toV53.Admin
''' <summary>
''' No field mapping lives here, so changes to how timer values convert belong in the stage
''' converters.
''' </summary>
Public Class CWeeklyTimer
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

        Dim dv30Device As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The inner call converts to V2.3 first; its result feeds the V3.0 conversion, whose
        ' output goes on to V5.3.
        dv30Device = CV23toV30.Admin.CWeeklyTimer.ConvertItem(CV20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
        Return CV30toV53.Admin.CWeeklyTimer.ConvertItem(dv30Device, dest)

    End Function
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim dv30Param As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' ConvertList has no destination parameter, so the returned V5.3 collection comes wholly
        ' from the final stage.
        dv30Param = CV23toV30.Admin.CWeeklyTimer.ConvertList(CV20toV23.Admin.CWeeklyTimer.ConvertList(source))
        Return CV30toV53.Admin.CWeeklyTimer.ConvertList(dv30Param)

    End Function
    Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim dv30Param As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Lunch time follows the same chain as the whole timer, with Nothing for both inner
        ' destinations.
        dv30Param = CV23toV30.Admin.CWeeklyTimer.ConvertLunchTime(CV20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
        Return CV30toV53.Admin.CWeeklyTimer.ConvertLunchTime(dv30Param, dest)

    End Function
    Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

        Dim dv30Param As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Over time works likewise: dest is ByRef and reaches only the V3.0-to-V5.3 stage.
        dv30Param = CV23toV30.Admin.CWeeklyTimer.ConvertOverTime(CV20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
        Return CV30toV53.Admin.CWeeklyTimer.ConvertOverTime(dv30Param, dest)

    End Function

End Class

End Namespace
