' Converts V31 power-schedule settings to V5211: the weekly timer list, the lunch-time break and
' the overtime setting. ConvertList always builds a new collection, creating one setting per
' source entry in the same order. ConvertLunchTime and ConvertOverTime instead fill a
' caller-supplied dest, creating one only when it is Nothing and handing it back both through the
' ByRef parameter and the return value. Every value is copied without range checks or
' reinterpretation.
Option Strict On
Option Explicit On


Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports V3DOCP = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Imports V3DOC = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter
Imports V4DOV5211P = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent
Imports V4DOV5211 = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter

Namespace V31toV5211.Admin
    '-----------------------------------------------------------------------------
    ' 機能：週間タイマー設定のオブジェクト(v5.00) をユニティ用に変換する。
    '-----------------------------------------------------------------------------
    Public Class CWeeklyTimer


        '-----------------------------------------------------------------------------
        ' 機能：週間タイマー設定一覧の変換を行う
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As V3DOC.CWeeklyTimerSettingCollection) As V4DOV5211.CWeeklyTimerSettingCollection

            Dim dest As V4DOV5211.CWeeklyTimerSettingCollection
            Dim intIndex As Integer = 0
            ' A fresh collection is always returned; an empty source list gives an empty
            ' collection. Example: seven source entries yield seven settings, in the same order.
            dest = New V4DOV5211.CWeeklyTimerSettingCollection()
            Dim add As V4DOV5211.CWeeklyTimerSetting

            For intIndex = 0 To sourceList.Count - 1
                ' Each entry gets its own new setting object, so no destination entry is shared or
                ' reused.
                add = New V4DOV5211.CWeeklyTimerSetting()

                With add
                    .IsEnable = sourceList(intIndex).IsEnable
                    .Week = sourceList(intIndex).Week

                    ' OnTime and OffTime are written into, not created, so they must already exist
                    ' on each newly made setting object.
                    With .OnTime
                        ' Enable, GMT direction, hour and minute are copied field by field for the
                        ' on-time; the off-time block below follows the same pattern.
                        .Enable = sourceList(intIndex).OnTime.Enable
                        .GmtDirection = sourceList(intIndex).OnTime.GmtDirection
                        .Hour = sourceList(intIndex).OnTime.Hour
                        .Minute = sourceList(intIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intIndex).OffTime.Enable
                        .GmtDirection = sourceList(intIndex).OffTime.GmtDirection
                        .Hour = sourceList(intIndex).OffTime.Hour
                        .Minute = sourceList(intIndex).OffTime.Minute
                    End With
                End With

                Call dest.Add(add)

            Next

            ConvertList = dest

        End Function

        '-----------------------------------------------------------------------------
        ' 機能：ランチタイムの変換を行う
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertLunchTime(ByVal source As V3DOC.CLunchTime, ByRef dest As V4DOV5211.CLunchTime) As V4DOV5211.CLunchTime

            ' A Nothing dest is replaced by a new object, which the caller receives through the
            ' ByRef parameter.
            If dest Is Nothing Then
                dest = New V4DOV5211.CLunchTime()
            End If

            With dest
                ' 有効/無効
                .IsEnable = source.IsEnable

                ' As in ConvertList, the on- and off-times each copy enable, GMT direction, hour
                ' and minute.
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With

            End With

            ConvertLunchTime = dest

        End Function

        '-----------------------------------------------------------------------------
        ' 機能：オーバータイムの変換を行う
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertOverTime(ByVal source As V3DOC.COverTime, ByRef dest As V4DOV5211.COverTime) As V4DOV5211.COverTime

            ' Same creation rule as ConvertLunchTime: reuse dest when given, otherwise create it.
            If dest Is Nothing Then
                dest = New V4DOV5211.COverTime()
            End If

            ' The password and its enable flag are copied separately, so a password value is
            ' carried over even when IsPasswordEnable is False.
            With dest
                ' 有効/無効
                .IsEnable = source.IsEnable
                ' パスワード
                .Password = source.Password
                ' パスワード有効/無効
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            ConvertOverTime = dest

        End Function
    End Class
End Namespace
