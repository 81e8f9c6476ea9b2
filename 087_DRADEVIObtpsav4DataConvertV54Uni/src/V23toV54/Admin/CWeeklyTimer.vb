' Upgrades weekly timer settings from V23 to V54. Each value is first converted to its V30 form by
' the V23toV30 Admin converter, then to V54 by the V30toV54 one. The whole timer, its setting
' collection, and its lunch-time and over-time parameters each have their own method. Each keeps
' the same two-hop order and shares no state; only ConvertList has no destination argument.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V23toV54.Admin
    Public Class CWeeklyTimer

        'convert Weekly Timer
        Public Shared Function _
        ConvertItem(ByVal source As V23.AdminSetting.Permanent.CWeeklyTimer, _
                     ByRef dest As AdminSetting.Permanent.CWeeklyTimer) As AdminSetting.Permanent.CWeeklyTimer

            Dim SourceDataV23 As V23.AdminSetting.Permanent.CWeeklyTimer = source
            Dim SourceDataV30 As V30.AdminSetting.Permanent.CWeeklyTimer
            Dim DestDataV30 As V30.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The first hop receives a local destination set to Nothing. The caller's dest is used
            ' only at the V54 hop.
            SourceDataV30 = V23toV30.Admin.CWeeklyTimer.ConvertItem(SourceDataV23, DestDataV30)

            Return V30toV54.Admin.CWeeklyTimer.ConvertItem(SourceDataV30, dest)
        End Function

        Public Shared Function _
        ConvertList(ByVal source As V23.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                    As AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim sourceV30Tmp As V30.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole V23 setting collection becomes a V30 collection before any V54 conversion
            ' happens.
            sourceV30Tmp = V23toV30.Admin.CWeeklyTimer.ConvertList(source)

            ' The returned V54 collection is whatever the second hop builds from the V30 one; this
            ' method adds or drops no entries.
            Return V30toV54.Admin.CWeeklyTimer.ConvertList(sourceV30Tmp)
        End Function

        Public Shared Function _
        ConvertLunchTime(ByVal source As V23.AdminSetting.Permanent.Parameter.CLunchTime, _
                         ByRef dest As AdminSetting.Permanent.Parameter.CLunchTime) As AdminSetting.Permanent.Parameter.CLunchTime

            Dim sourceV23 As V23.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim sourceDataTmp As V30.AdminSetting.Permanent.Parameter.CLunchTime
            Dim DestDataTmp As V30.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            ' Lunch time is converted on its own here, apart from ConvertItem. The V30 value comes
            ' from the return, not from DestDataTmp.
            sourceDataTmp = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(sourceV23, DestDataTmp)

            Return V30toV54.Admin.CWeeklyTimer.ConvertLunchTime(sourceDataTmp, dest)
        End Function


        Public Shared Function _
        ConvertOverTime(ByVal source As V23.AdminSetting.Permanent.Parameter.COverTime, _
                     ByRef dest As AdminSetting.Permanent.Parameter.COverTime) As AdminSetting.Permanent.Parameter.COverTime

            Dim sourceV23 As V23.AdminSetting.Permanent.Parameter.COverTime = source
            Dim sourceDataTmp As V30.AdminSetting.Permanent.Parameter.COverTime
            Dim DestDataTmp As V30.AdminSetting.Permanent.Parameter.COverTime = Nothing

            ' Over time follows the same route as lunch time, with the caller's dest reaching only
            ' the V30toV54 call.
            sourceDataTmp = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(sourceV23, DestDataTmp)

            Return V30toV54.Admin.CWeeklyTimer.ConvertOverTime(sourceDataTmp, dest)
        End Function

    End Class
End Namespace
