' Copies weekly timer settings from a DataObjectV612 CWeeklyTimer into a DataObjectV322 one, field
' by field and without changing any values. ConvertItem is the entry point: it sets the top-level
' flags, rebuilds the per-day setting list through ConvertList, and passes the LunchTime and
' OverTime sub-objects to ConvertLunchTime and ConvertOverTime. The three methods that take a
' ByRef dest share one pattern. A Nothing dest is replaced by a new object, which the caller's
' variable also receives. An existing dest is updated in place, so any member these methods do not
' assign keeps the value dest already held.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter
Namespace V612toV322.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' v6.1.2のCWeeklyTimerのデータをv3.2.2のCWeeklyTimerのデータに変換する
        ''' </summary>
        ''' <param name="source">v6.1.2のCWeeklyTimerのデータ</param>
        ''' <param name="dest">変換結果を設定する対象のv3.2.2のCWeeklyTimerのデータ</param>
        ''' <returns>v3.2.2のCWeeklyTimer</returns>
        Public Overloads Shared Function ConvertItem( _
                ByVal source As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer, _
                    ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer _
                ) As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Count is read before anything else, so source.WeeklyTimerSettingList must not be
                ' Nothing. An empty list gets a new empty collection. In both branches, any list
                ' dest held before is replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the .LunchTime property ByRef makes Visual Basic copy it in and write it
                ' back after the call. When it was Nothing, the newly created CLunchTime therefore
                ' reaches dest both through that write-back and through the returned value
                ' assigned here. The same holds for OverTime on the next line.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the FaxPrint and PcPrint permissions are copied. The nested With reads
                ' .Permission from dest, so dest.Permission must already exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' v6.1.2のCWeeklyTimerのListデータをv3.2.2のListデータに変換する
        ''' </summary>
        ''' <param name="sourceList">v6.1.2のCWeeklyTimerのListデータ</param>
        ''' <returns>v3.2.2のCWeeklyTimerのListデータ</returns>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds a new collection of new setting objects, so the result shares no setting
            ' instances with the source and keeps source order: entries at indexes 0, 1 and 2 come
            ' out at 0, 1 and 2. An empty source makes the loop run from 0 to -1, that is, not at
            ' all, and an empty collection is returned.
            Dim ct As Integer = 0
            Dim _list As New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For ct = 0 To sourceList.Count - 1
                _dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With _dest
                    .IsEnable = sourceList(ct).IsEnable
                    .Week = sourceList(ct).Week
                    ' This relies on a newly created CWeeklyTimerSetting already holding OnTime
                    ' and OffTime objects. All four time fields, including GmtDirection, are
                    ' copied unchanged.
                    With .OnTime
                        .Enable = sourceList(ct).OnTime.Enable
                        .GmtDirection = sourceList(ct).OnTime.GmtDirection
                        .Hour = sourceList(ct).OnTime.Hour
                        .Minute = sourceList(ct).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(ct).OffTime.Enable
                        .GmtDirection = sourceList(ct).OffTime.GmtDirection
                        .Hour = sourceList(ct).OffTime.Hour
                        .Minute = sourceList(ct).OffTime.Minute
                    End With
                End With
                _list.Add(_dest)
            Next

            Return _list
        End Function
        ''' <summary>
        ''' v6.1.2のLunchTimeの情報をv3.2.2のLunchTimeの情報に変換する
        ''' </summary>
        ''' <param name="source">v6.1.2のLunchTimeの情報</param>
        ''' <param name="dest">変換結果を設定する対象のv3.2.2のLunchTimeの情報</param>
        ''' <returns>v3.2.2のLunchTime</returns>
        Public Overloads Shared Function ConvertLunchTime( _
                    ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                    ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                    ) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' Copies the enable flag and both time points as they are. OnTime and OffTime must
            ' already exist on dest, including a dest created just above.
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
        ''' <summary>
        ''' v6.1.2のOverTimeの情報をv3.2.2のOverTimeの情報に変換する
        ''' </summary>
        ''' <param name="source">v6.1.2のOverTimeの情報</param>
        ''' <param name="dest">変換結果を設定する対象のv3.2.2のOverTimeの情報</param>
        ''' <returns>v3.2.2のOverTime</returns>
        Public Overloads Shared Function ConvertOverTime( _
                ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime, _
                    ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime _
                ) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' The password is carried over exactly as stored in the source, together with
            ' IsPasswordEnable.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function
    End Class
End Namespace
