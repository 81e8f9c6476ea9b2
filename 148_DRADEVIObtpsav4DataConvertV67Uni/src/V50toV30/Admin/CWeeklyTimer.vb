' Converts a V5.0 weekly timer setting into the V3.0 object: the enable flag, the per-day timer
' list, the lunch-time window, the overtime settings and the fax and PC print permissions.
' ConvertItem creates dest if it is Nothing and delegates the list, lunch-time and overtime parts
' to ConvertList, ConvertLunchTime and ConvertOverTime, which are public and can be called on
' their own. The timer list on dest is always replaced by a new collection, while the lunch-time,
' overtime and permission objects already on dest are filled in place when they exist.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent

Namespace V50toV30.Admin
    Public Class CWeeklyTimer

        '''------------------------------------------
        ''' <summary>
        '''     変換処理</summary>
        ''' <param name="source">変換元DataObject</param>
        ''' <param name="dest">変換先DataObject</param>
        ''' <returns>変換先DataObject</returns>
        ''' <remarks>
        '''     ・Ver.3.0準拠DataObjectに対するデータの設定を行う</remarks>
        '''------------------------------------------
        Public Shared Function ConvertItem( _
                                           ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a newly created object is also visible through the caller's
            ' variable.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                ' IsEnable
                .IsEnable = source.IsEnable

                ' WeeklyTimerSettingList
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    ' IP Filteringのコメントに習い、取得してこない項目は作成（デフォルト）する
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' ConvertList always returns a new collection, so in both branches any entries
                    ' previously on dest's list are dropped rather than merged. A source with 0
                    ' entries leaves an empty list.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission
                With .Permission
                    ' Only FaxPrint and PcPrint are copied, and they are written into the
                    ' Permission object already held by dest.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V3.0 collection holding one entry per source entry in the same order. For
        ''' example, a source with 7 settings yields 7 new entries, and an empty source yields an
        ''' empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim cnt As Integer = 0
            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For cnt = 0 To sourceList.Count - 1
                ' A new setting is created on each pass so that no two collection entries share an
                ' object.
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With dest
                    .IsEnable = sourceList.Item(cnt).IsEnable
                    .Week = sourceList.Item(cnt).Week

                    ' OnTime
                    With .OnTime
                        .Enable = sourceList.Item(cnt).OnTime.Enable
                        .GmtDirection = sourceList.Item(cnt).OnTime.GmtDirection
                        .Hour = sourceList.Item(cnt).OnTime.Hour
                        .Minute = sourceList.Item(cnt).OnTime.Minute
                    End With

                    ' OffTime
                    With .OffTime
                        .Enable = sourceList.Item(cnt).OffTime.Enable
                        .GmtDirection = sourceList.Item(cnt).OffTime.GmtDirection
                        .Hour = sourceList.Item(cnt).OffTime.Hour
                        .Minute = sourceList.Item(cnt).OffTime.Minute
                    End With

                End With

                ' Entries are added in source index order, so positions in destList match
                ' positions in sourceList.
                destList.Add(dest)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Fills the given dest in place, or a new object if dest is Nothing, copying IsEnable and
        ''' the four fields of each of OnTime and OffTime.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest

                ' IsEnable
                .IsEnable = source.IsEnable

                ' OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                ' OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies IsEnable, Password and IsPasswordEnable field by field into dest, creating dest
        ''' first if it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is assigned as it stands, with no conversion applied in this
                ' method.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

End Namespace
