' Converts V32 weekly timer settings, their timer setting lists, and lunch-time and overtime
' settings into the V23 format. Each single-object method first converts the V32 value to V30 with
' a Nothing destination. It then makes sure a V23 destination exists and hands both to the
' matching V30toV23 converter. The list method simply chains the two converters.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV23.Admin
    ''' <summary>
    ''' 週間タイマークラスをSC3020の変換先データに変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 週間タイマークラスをSC3020の変換先データに変換する
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObjectV23)</param>
        ''' <returns>変換先(DataObjectV23)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                ByVal source As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The V30 intermediate is built from Nothing and is used only as input to the second
            ' step.
            Dim temporaryDest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
            V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' If the caller passed Nothing, a new V23 object is created here. Because dest is
            ' ByRef, the caller's variable points to it even before conversion runs, and the
            ' V30→V23 step receives a non-null destination.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' The return value comes from the V30→V23 converter, produced from the V30
            ' intermediate and dest.
            Return V30toV23.Admin.CWeeklyTimer.ConvertItem(temporaryDest, dest)

        End Function


        ''' <summary>
        ''' 週間タイマークラスをSC3020の変換先データに変換する
        ''' </summary>
        ''' <param name="sourceList">変換元(DataObjectV32)</param>
        ''' <returns>変換先(DataObjectV23)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Lists skip the Nothing check; each hop, V32→V30 then V30→V23, returns its own
            ' collection, and the second hop's collection is returned.
            Return V30toV23.Admin.CWeeklyTimer.ConvertList( _
            V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList))

        End Function

        ''' <summary>
        '''    便利ランチ設定の保持クラスをSC3020の週間タイマーの保持クラスの形式のデータに変換する
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObjectV23)</param>
        ''' <returns>変換先(DataObjectV23)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime( _
            ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime _
        ) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch-time settings follow the same two-step path as ConvertItem, with a V30
            ' intermediate created from Nothing.
            Dim temporaryDest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
            V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            ' As in ConvertItem, a Nothing dest is replaced with a new V23 lunch-time object, and
            ' the caller's ByRef variable receives it too.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(temporaryDest, dest)


        End Function

        ''' <summary>
        '''    残業時間設定の保持クラスをSC3020の週間タイマーの保持クラスの形式のデータに変換する
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObjectV23)</param>
        ''' <returns>変換先(DataObjectV23)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime( _
            ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _
        ) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime settings are first converted to a V30 intermediate, with no destination
            ' supplied.
            Dim temporaryDest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = _
            V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            ' Makes sure the V30→V23 overtime step gets an existing object, creating one here when
            ' the caller passed Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return V30toV23.Admin.CWeeklyTimer.ConvertOverTime(temporaryDest, dest)
        End Function
    End Class
End Namespace
