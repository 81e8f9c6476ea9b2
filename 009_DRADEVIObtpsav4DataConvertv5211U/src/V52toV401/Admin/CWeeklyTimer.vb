' Copies weekly timer, lunch time and overtime settings from one settings object graph into new or
' caller-supplied objects of the same types, field by field. ConvertList builds a new collection
' with one fresh timer per source entry, in the same order. The other two functions fill a ByRef
' destination, creating it when the caller passes Nothing, and return that same object. Nothing is
' shared between calls, so they can be called in any order.
Imports DRADEVIO.BT.PSA.v4.DataObjectV5211
Namespace V52toV401.Admin
    ''' <summary>
    ''' 週間タイマーの変換クラス
    ''' </summary>
    ''' <remarks>5.2から4.01への変換クラス</remarks>
    Public Class CWeeklyTimer

        ''' <summary>週間タイマーコレクションを変換する</summary>
        ''' <param name="sourceList"></param>
        ''' <returns>登録一覧用週間タイマー設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim reVal As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ii As Integer = 0
            ' An empty source list yields this empty collection. A sourceList of Nothing throws at
            ' the Count read in the loop header.
            reVal = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim WeeklyTimer As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For ii = 0 To sourceList.Count - 1
                ' A new object per entry means the result does not hold the source's setting
                ' objects themselves. The With blocks below write into the OnTime and OffTime
                ' members this constructor provides rather than creating them.
                WeeklyTimer = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With WeeklyTimer
                    .IsEnable = sourceList.Item(ii).IsEnable
                    .Week = sourceList.Item(ii).Week
                    With .OnTime
                        .Enable = sourceList.Item(ii).OnTime.Enable
                        .GmtDirection = sourceList.Item(ii).OnTime.GmtDirection
                        .Hour = sourceList.Item(ii).OnTime.Hour
                        .Minute = sourceList.Item(ii).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(ii).OffTime.Enable
                        .GmtDirection = sourceList.Item(ii).OffTime.GmtDirection
                        .Hour = sourceList.Item(ii).OffTime.Hour
                        .Minute = sourceList.Item(ii).OffTime.Minute
                    End With
                End With
                ' Appending inside the loop keeps index ii of the result matching index ii of the
                ' source, so the week order is preserved.
                reVal.Add(WeeklyTimer)

            Next

            Return reVal
        End Function
        ''' <summary>昼休み時間帯</summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime( _
            ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            , ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Because dest is ByRef, a newly created object is also stored in the caller's
            ' variable. An existing dest is overwritten in place, so the caller sees the same
            ' instance that is returned.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
            Return dest
        End Function
        ''' <summary>残業時間帯</summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime( _
            ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime _
            , ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime


            ' Only the enable flag, password and password-enable flag are copied. Any other member
            ' of an existing dest keeps its prior value.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
