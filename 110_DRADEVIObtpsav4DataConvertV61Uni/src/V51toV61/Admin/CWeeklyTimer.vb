' Converts a V51 weekly timer administration setting into its V61 counterpart by copying values
' field by field. ConvertItem is the entry point. It fills or creates the V61 object, rebuilds the
' setting list through ConvertList, and hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime. Each of those also accepts an existing target or creates
' one. No state is kept between calls, and every member is shared.
#Region " Option Strict On "
Option Strict On
Option Explicit On
Option Infer Off
#End Region

#Region " Imports 宣言 "
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
#End Region


Namespace V51toV61.Admin
Public Class CWeeklyTimer

#Region " Publicメンバー "

    ''' <summary>
    ''' Writes into dest when the caller supplies one, so fields not touched here keep their earlier
    ''' values. Because dest is ByRef, a newly created object is handed back through the argument as
    ''' well as returned. source and its nested parts must be non-Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then dest = New v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer

        With dest
            .IsEnable = source.IsEnable


            ' Both branches assign a fresh collection, so any entries already in dest's list are
            ' discarded rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing the property ByRef reuses the existing LunchTime object when there is one,
            ' and the result is then written back to the property.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only the two flags are set on the existing Permission object, so dest.Permission
            ' must already be non-Nothing.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With


        End With

        Return dest

    End Function

    ''' <summary>
    ''' ListをV51からV61に変換する
    ''' </summary>
    ''' <param name="sourceList">V51オブジェクト</param>
    ''' <returns>変換済みのV61オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dest As New CWeeklyTimerSettingCollection
        Dim clsSetting As CWeeklyTimerSetting
        Dim iIndex As Integer = 0
        ' Builds one new setting per source entry, in the same order. An empty source list yields
        ' an empty collection.
        For iIndex = 0 To sourceList.Count - 1
            clsSetting = New CWeeklyTimerSetting
            With clsSetting
                .IsEnable = sourceList(iIndex).IsEnable
                .Week = sourceList(iIndex).Week
                ' OnTime and OffTime are filled in place on the objects the new setting provides.
                ' The enable flag, GMT direction, hour and minute are copied unchanged.
                With .OnTime
                    .Enable = sourceList(iIndex).OnTime.Enable
                    .GmtDirection = sourceList(iIndex).OnTime.GmtDirection
                    .Hour = sourceList(iIndex).OnTime.Hour
                    .Minute = sourceList(iIndex).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(iIndex).OffTime.Enable
                    .GmtDirection = sourceList(iIndex).OffTime.GmtDirection
                    .Hour = sourceList(iIndex).OffTime.Hour
                    .Minute = sourceList(iIndex).OffTime.Minute
                End With
            End With

            dest.Add(clsSetting)
        Next
        Return dest
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime

        If dest Is Nothing Then dest = New CLunchTime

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
    ''' The password and its enable flag are copied as they are, together with IsEnable. No value is
    ''' transformed.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime

        If dest Is Nothing Then dest = New COverTime

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function


#End Region

End Class
End Namespace
