' Converts administrator timer settings from the DataObjectV5211 parameter types into the
' DataObjectV512s ones by copying each field across with no value mapping. ConvertList builds a
' new collection of per-weekday timer entries. ConvertLunchTime and ConvertOverTime instead fill a
' destination the caller supplies, or create one when it is Nothing. The three shared functions
' keep no state and need no particular call order.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter

Namespace v5211tov512s.Admin
Public Class CWeeklyTimer


    ''' <summary>
    ''' 曜日別設定Listを変換
    ''' </summary>
    ''' <param name="sourceList">変換対象</param>
    ''' <returns>変換後の曜日別設定List</returns>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Loop index. The For statement below resets it to 0, so its initial value has no effect.
        Dim parentDataCount As Integer = 0

        ' A new result collection is created on every call, so the returned list is never the
        ' source's container, and an empty source gives an empty collection.
        Dim Coll As New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Walks the source by index in order, so the output keeps the same count and order. With
        ' Count 0 the range is 0 To -1, which runs no iterations.
        For parentDataCount = 0 To (sourceList.Count - 1)
            ' Each entry gets its own new 512s setting object, so no two entries in the result
            ' share one object.
            Dim tmp As New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With tmp
                .IsEnable = sourceList(parentDataCount).IsEnable
                .Week = sourceList(parentDataCount).Week
                ' The on and off times are copied part by part (enable flag, GMT direction, hour,
                ' minute) into the OnTime and OffTime objects reached through the new setting,
                ' rather than by assigning new time objects.
                With .OnTime
                    .Enable = sourceList(parentDataCount).OnTime.Enable
                    .GmtDirection = sourceList(parentDataCount).OnTime.GmtDirection
                    .Hour = sourceList(parentDataCount).OnTime.Hour
                    .Minute = sourceList(parentDataCount).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(parentDataCount).OffTime.Enable
                    .GmtDirection = sourceList(parentDataCount).OffTime.GmtDirection
                    .Hour = sourceList(parentDataCount).OffTime.Hour
                    .Minute = sourceList(parentDataCount).OffTime.Minute
                End With
            End With
            ' Entries are appended in source order, so position n in the result matches position n
            ' in sourceList.
            Coll.Add(tmp)

        Next


        Return Coll
    End Function


    ''' <summary>
    ''' ランチ時間を変換
    ''' </summary>
    ''' <param name="source">変換対象</param>
    ''' <param name="dest">変換後のランチ時間</param>
    ''' <returns>変換後のランチ時間</returns>
    Public Shared Function ConvertLunchTime(ByVal source As dataobjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                              ByRef dest As dataobjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As dataobjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' dest is ByRef. When the caller passes Nothing, a new object is created here and the
        ' caller's variable then refers to it; otherwise the caller's existing object is
        ' overwritten in place.
        If dest Is Nothing Then
            dest = New dataobjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        ' Returns the same reference now held in dest, so callers may use either the return value
        ' or their ByRef variable.
        Return dest
    End Function

    ''' <summary>
    ''' 時間外設定を変換
    ''' </summary>
    ''' <param name="source">変換対象</param>
    ''' <param name="dest">変換後の時間外</param>
    ''' <returns>変換後の時間外</returns>
    Public Shared Function ConvertOverTime(ByVal source As dataobjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As dataobjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime) As dataobjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Same ByRef pattern as ConvertLunchTime: a Nothing dest is replaced with a new object
        ' that the caller also sees.
        If dest Is Nothing Then
            dest = New dataobjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied as they are, each independently of the
            ' other.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function


End Class
End Namespace
