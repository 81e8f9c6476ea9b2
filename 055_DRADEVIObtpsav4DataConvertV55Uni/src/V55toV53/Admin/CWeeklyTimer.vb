' Converts a V55 weekly timer admin setting into its V53 form, filling either the caller's V53
' object or a new one. ConvertItem copies the top-level flag and print permissions itself. It
' hands the schedule list to ConvertList, which always builds a fresh collection, and the
' lunch-time and overtime blocks to ConvertLunchTime and ConvertOverTime. Those two helpers, like
' ConvertItem, create their destination only when it is Nothing, copy field by field and return
' the object they filled.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV53.Common


Namespace V55toV53.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission members must all
    ''' be non-null, since each is read without a check.
    ''' </summary>
    Public Shared Function ConvertItem( _
                    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, _
                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer


        'Nullé≤é∑
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        ' Writes go into dest's existing sub-objects. LunchTime and OverTime are passed by
        ' reference to their helpers, so they are filled in place, or created when Nothing, and
        ' then assigned back to the same property.
        With dest

            'énã@
            .IsEnable = source.IsEnable

            '60Ç∆sourceé¶ÇÕÇ∑ÇÈÇ∆ÉGÉâÅ[Ç…Ç»ÇÈ
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' An empty source still yields a new empty V53 collection, so entries dest held
                ' before are dropped either way. A non-empty source yields exactly its entries in
                ' order, with no merge.
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            'ãxGÇÒé8Ç™ÅAÇ±Ç±ÇæÇØèÛë‘Ç™àŸÇ»ÇÈÅBÉRÉsÅ[ÇçÏÇÈ
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

            '5Ç…ãåÇƒÅAÇ±Ç±ÇæÇØçÄñ⁄ñºÇ™àŸÇÃÇΩÇﬂ ÉRÉsÅ[ÇçÏÇÈ
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            '[PUB]Permissionçsêß
            With .Permission
                ' Only the fax and PC print permissions are copied, and dest.Permission is written
                ' without a Nothing check, so it must already exist.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With


        Return dest

    End Function
    ''' <summary>
    ''' Builds a new V53 collection with one new setting per source entry, index for index. For
    ''' three entries the loop runs 0 To 2 and adds three items in order; for an empty list it runs
    ''' 0 To -1 and adds none.
    ''' </summary>
    Public Shared Function ConvertList( _
                            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim intCount As Integer = 0
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For intCount = 0 To sourceList.Count - 1

            destItem = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With destItem
                'énã@
                .IsEnable = sourceList(intCount).IsEnable
                .Week = sourceList(intCount).Week
                With .OnTime
                    .Enable = sourceList(intCount).OnTime.Enable
                    .GmtDirection = sourceList(intCount).OnTime.GmtDirection
                    .Hour = sourceList(intCount).OnTime.Hour
                    .Minute = sourceList(intCount).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(intCount).OffTime.Enable
                    .GmtDirection = sourceList(intCount).OffTime.GmtDirection
                    .Hour = sourceList(intCount).OffTime.Hour
                    .Minute = sourceList(intCount).OffTime.Minute
                End With
            End With

            'çXêV
            destList.Add(destItem)

        Next

        Return destList
    End Function

    ''' <summary>
    ''' Copies the enable flag and both the OnTime and OffTime parts (Enable, GmtDirection, Hour,
    ''' Minute), creating dest only when Nothing. The dest's OnTime and OffTime must be non-null.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

        'Nullé≤é∑
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            'énã@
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
    ''' Copies only IsEnable, Password and IsPasswordEnable; other members of an existing dest keep
    ''' their values.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

        'Nullé≤é∑
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            'énã@
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

End Class
End Namespace
