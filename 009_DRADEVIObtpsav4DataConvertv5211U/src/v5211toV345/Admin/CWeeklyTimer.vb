' Copies V5211 weekly timer, lunch time and overtime settings into their V345 counterparts field
' by field, without changing any values. ConvertList builds a new collection. ConvertLunchTime and
' ConvertOverTime fill a target the caller supplies, or create one when it is Nothing. The methods
' share no state and can be called in any order.
Option Strict On
Imports DRADEVIO.bt.psa.v4

Namespace v5211toV345.Admin
    ''' <summary>V5211データからV345データへ変換処理を行う.</summary>
    Public Class CWeeklyTimer

#Region "管理パラメータ"

        ''' <summary>週間タイマーのコレクションのコンバート処理を行う。</summary>
        ''' <param name="sourceList">変換前のデータ</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' With an empty source collection the loop body never runs and an empty V345
            ' collection is returned; a Nothing source fails at the Count access.
            Dim iCount As Integer = 0

            '変換先リスト
            Dim DestList As New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' A fresh target item is created on each pass, so every entry added to the result is a
            ' separate object rather than one instance added repeatedly.
            Dim destItem As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            'コレクションのコンバート
            For iCount = 0 To (sourceList.Count - 1)

                '新規インスタンス作成
                destItem = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                '項目のコンバート
                With destItem

                    .IsEnable = sourceList(iCount).IsEnable
                    .Week = sourceList(iCount).Week
                    ' On and off times are copied as four separate fields each (enable flag, GMT
                    ' direction, hour, minute) into the target item's existing sub-objects.
                    ' Nothing is range-checked here, so an hour of 25 would pass through
                    ' unchanged.
                    With .OnTime
                        .Enable = sourceList(iCount).OnTime.Enable
                        .GmtDirection = sourceList(iCount).OnTime.GmtDirection
                        .Hour = sourceList(iCount).OnTime.Hour
                        .Minute = sourceList(iCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(iCount).OffTime.Enable
                        .GmtDirection = sourceList(iCount).OffTime.GmtDirection
                        .Hour = sourceList(iCount).OffTime.Hour
                        .Minute = sourceList(iCount).OffTime.Minute
                    End With

                End With

                '追加
                DestList.Add(destItem)
            Next

            ' The result keeps the source order: entry i of the result came from entry i of
            ' sourceList.
            Return DestList

        End Function

        ''' <summary>週間タイマーのプロパティのコンバート処理を行う。</summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <param name="dest">変換後のデータ</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Because dest is ByRef, a Nothing argument is replaced by a new instance that the
            ' caller's variable then holds. A non-Nothing dest is overwritten in place and keeps
            ' any of its fields not assigned below.
            If dest Is Nothing Then
                ' 新規インスタンス作成
                dest = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest

                .IsEnable = source.IsEnable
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

            ' The returned object is the same instance as dest, so callers may use either one.
            Return dest

        End Function

        ''' <summary>週間タイマーのプロパティのコンバート処理を行う。</summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <param name="dest">変換後のデータ</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then

                '新規インスタンス作成
                dest = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime

            End If

            With dest

                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied as they are, with no transformation
                ' between versions.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
