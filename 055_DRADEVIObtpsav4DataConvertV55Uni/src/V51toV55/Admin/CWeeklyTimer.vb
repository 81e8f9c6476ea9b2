' Converts a V51 weekly timer object into its V55 counterpart by copying each field. ConvertItem
' drives the conversion. It copies the enable flag and permissions itself, then hands the setting
' list, lunch time and overtime to ConvertList, ConvertLunchTime and ConvertOverTime and assigns
' each result back into the destination. The item-level methods take the destination ByRef, create
' it when it is Nothing and return that same object, so a caller can pass Nothing or an existing
' object to fill in place. The source and its nested parts are dereferenced without Nothing
' checks.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Namespace V51toV55.Admin
    Public Class CWeeklyTimer


        ''' <summary>
        ''' 旧のWeeklyTimerのクラスから新の
        ''' </summary>
        ''' <param name="source">旧のWeeklyTimerのクラス</param>
        ''' <param name="dest">新のWeeklyTimerのクラス型のリファレンスオブジェクト</param>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a Nothing dest makes the caller's variable point to the new
            ' object. Otherwise the existing object is overwritten field by field and also
            ' returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' The setting list is always replaced, never merged. An empty source list gives a
                ' new empty collection, and any other list gives a fresh collection of copies, so
                ' settings already in dest are discarded.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection

                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)

                End If

                ' Passing the property .LunchTime ByRef makes VB copy it in and write it back
                ' after the call. A Nothing lunch time is therefore created by ConvertLunchTime
                ' and then assigned again from the return value. OverTime works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)


                .OverTime = ConvertOverTime(source.OverTime, .OverTime)


                ' Permission is not replaced: its two flags are written into the object dest
                ' already holds, so dest.Permission must exist beforehand.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection with one new setting per source entry, in the same index order.
        ''' For a source with 3 entries the loop runs cnt = 0 to 2 and adds 3 settings. Source
        ''' entries are copied field by field rather than shared with the result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim destSettings As New CWeeklyTimerSettingCollection
            Dim cnt As Integer = 0
            Dim tempInfo As CWeeklyTimerSetting
            For cnt = 0 To sourceList.Count - 1
                tempInfo = New CWeeklyTimerSetting
                With tempInfo
                    .IsEnable = sourceList(cnt).IsEnable
                    .Week = sourceList(cnt).Week
                    ' OnTime and OffTime are filled in place on the freshly constructed setting,
                    ' so its constructor must already have created them.
                    With .OnTime
                        .Enable = sourceList(cnt).OnTime.Enable
                        .GmtDirection = sourceList(cnt).OnTime.GmtDirection
                        .Hour = sourceList(cnt).OnTime.Hour
                        .Minute = sourceList(cnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(cnt).OffTime.Enable
                        .GmtDirection = sourceList(cnt).OffTime.GmtDirection
                        .Hour = sourceList(cnt).OffTime.Hour
                        .Minute = sourceList(cnt).OffTime.Minute
                    End With
                End With
                destSettings.Add(tempInfo)
            Next

            Return destSettings
        End Function

        ''' <summary>
        ''' 旧のLunchTimeのクラスから新の
        ''' </summary>
        ''' <param name="source">旧のLunchTimeのクラス</param>
        ''' <param name="dest">新のLunchTimeのクラス型のリファレンスオブジェクト</param>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime

            ' dest's OnTime and OffTime are filled field by field below, so they must already
            ' exist on an existing or newly constructed lunch time.
            If dest Is Nothing Then
                dest = New CLunchTime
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

            Return dest

        End Function

        ''' <summary>
        ''' 旧のOverTimeのクラスから新の
        ''' </summary>
        ''' <param name="source">旧のOverTimeのクラス</param>
        ''' <param name="dest">新のOverTimeのクラス型のリファレンスオブジェクト</param>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime

            If dest Is Nothing Then
                dest = New COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class
End Namespace
