' Converts version-2 weekly timer data, including its settings collection and its lunch-time and
' overtime parameters, to the V322 types. Every method is the same three-stage chain: the V20toV23
' converter from DataConvertV23, then V23toV40 and V40toV322 from DataConvertV41, each stage
' consuming the previous stage's output. Intermediate stages always receive Nothing as their
' destination, so the caller's dest is touched only by the final stage. The methods are
' independent and keep no shared state. The lunch-time and overtime conversions go through each
' stage's CWeeklyTimer converter rather than classes of their own.
Namespace V20toV322.Admin
    '*********************************************************************************
    '機能：週間タイマーを設定する
    '備考：
    '生成：2014.02.07
    '変更：
    '*********************************************************************************
    Public Class CWeeklyTimer

#Region " public Method "

#Region " ConvertItem(s) "
        '*************************
        '
        ' 機能　：　CWeeklyTimerV2 -> CWeeklyTimerV3 へ変換する
        '
        ' 引数　：　Source CWeeklyTimerV2
        ' 　　　　　Dest   CWeeklyTimerV3
        '
        ' 戻り値：　CWeeklyTimerV3
        '
        '*************************
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim after1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Stage one lifts the V20 timer to V23 with no destination.
            after1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            Dim after2 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Stage two reads only after1 and produces the V40 form.
            after2 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(after1, Nothing)

            ' dest is passed only to the V40-to-V322 stage, and its result is returned unchanged.
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertItem(after2, dest)

        End Function
#End Region

#End Region

#Region " CWeeklyTimerSettingCollection "

#Region " Convert Item(s) "
        '*************************
        '
        ' 機能　：　CWeeklyTimerSettingCollectionV2 -> CWeeklyTimerSettingCollectionV3 へ変換する
        '
        ' 引数　：　Source Collection
        '
        ' 戻り値：
        '
        '*************************
        Public Overloads Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Evaluation runs innermost first, so the V20 collection becomes V23, then V40, and
            ' then V322. No stage receives a destination collection, so the caller always gets a
            ' collection returned by the last converter.
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertList( _
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))

        End Function
#End Region

#End Region

#Region " CLunchTime "

#Region " Convert Item(s) "
        '*************************
        '
        ' 機能　：　CLunchTimeV2 -> CLunchTime へ変換する
        '
        ' 引数　：　Source CLunchTimeV2
        ' 　　　　　Dest   CLunchTime
        '
        ' 戻り値：　CLunchTime
        '
        '*************************
        Public Overloads Shared Function ConvertLunchTime( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim after1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' ConvertLunchTime lives on each stage's CWeeklyTimer converter, so a change to
            ' lunch-time handling means looking in all three of those classes.
            after1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            Dim after2 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The V40 lunch-time object is derived only from the V23 one.
            after2 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(after1, Nothing)

            ' The caller's dest is touched first in this call.
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertLunchTime(after2, dest)

        End Function
#End Region

#End Region

#Region " COverTime "

#Region " Convert Item(s) "
        '*************************
        '
        ' 機能　：　COverTimeV2 -> COverTimeV3 へ変換する
        '
        ' 引数　：　Source COverTimeV2
        ' 　　　　　Dest   COverTimeV3
        '
        ' 戻り値：　COverTimeV3
        '
        '*************************
        Public Overloads Shared Function ConvertOverTime( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim after1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The overtime conversion follows the same pattern as lunch time, starting from V23
            ' with Nothing as the destination.
            after1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            Dim after2 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            ' after2 depends only on after1, not on source.
            after2 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(after1, Nothing)

            ' The result is whatever the V40-to-V322 overtime converter returns for after2 and
            ' dest.
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertOverTime(after2, dest)

        End Function
#End Region

#End Region

    End Class
End Namespace
