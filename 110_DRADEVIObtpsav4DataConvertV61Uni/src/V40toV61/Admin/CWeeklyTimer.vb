' Copies a V40 weekly timer setting into its V61 counterpart. ConvertItem copies the enable flag
' and the permission flags itself. It hands the per-day list to ConvertList and the lunch-time and
' over-time blocks to ConvertLunchTime and ConvertOverTime. For those two blocks it passes the
' dest's existing sub-objects, so they are filled in place. Because of the import, the unqualified
' collection type in ConvertList resolves to the V40 collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace V40toV61.Admin
    Public Class CWeeklyTimer

#Region "ConvertItem"
        ''' <summary>
        ''' Convert from source to dest
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           Optional ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing) As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Without a passed-in dest a new V61 object is created, and the ByRef parameter hands
            ' it back to the caller as well.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Unlike the lunch-time and over-time blocks, the list is replaced rather than
                ' filled, so entries already in a passed-in dest are discarded in both branches.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the dest's own LunchTime means an existing object is filled and
                ' returned. If it is Nothing, ConvertLunchTime creates one and that object is
                ' assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the fax-print and PC-print permissions are copied; any other member of the
                ' V61 permission keeps what dest already held.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function
#End Region

#Region "Convertlist"
        ''' <summary>
        ''' Convert from source list to dest list
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As CWeeklyTimerSettingCollection) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim dest As New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmp As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Each source entry becomes a new V61 setting appended in the same order. For example,
            ' three V40 entries give three V61 entries at indexes 0 to 2. An empty source gives an
            ' empty collection.
            For i = 0 To source.Count - 1
                tmp = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With tmp
                    .IsEnable = source(i).IsEnable
                    .Week = source(i).Week

                    ' OnTime and OffTime are filled on sub-objects the new setting already holds,
                    ' so these must exist after construction, or the With block throws.
                    With .OnTime
                        .Enable = source(i).OnTime.Enable
                        .GmtDirection = source(i).OnTime.GmtDirection
                        .Hour = source(i).OnTime.Hour
                        .Minute = source(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = source(i).OffTime.Enable
                        .GmtDirection = source(i).OffTime.GmtDirection
                        .Hour = source(i).OffTime.Hour
                        .Minute = source(i).OffTime.Minute
                    End With

                End With
                dest.Add(tmp)
            Next

            Return dest

        End Function
#End Region

#Region "ConvertLunchTime"
        ''' <summary>
        ''' Convert from source to dest
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                Optional ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' The same ByRef pattern as ConvertItem applies: a Nothing dest is replaced by a new
            ' object that both the caller and the return value see.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The on and off times are copied member by member into the dest's existing
                ' sub-objects, with the GMT direction, hour and minute taken unchanged.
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
#End Region

#Region "ConvertOverTime"
        ''' <summary>
        ''' Convert from source to dest
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               Optional ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as is, alongside its separate enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function
#End Region

    End Class

End Namespace
