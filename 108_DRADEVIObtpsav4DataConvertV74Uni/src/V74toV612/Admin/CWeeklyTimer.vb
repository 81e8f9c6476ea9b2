' Copies a weekly timer admin setting from the V74 data object into the V612 one. ConvertItem is
' the entry point. It fills the destination or creates it, and builds a fresh schedule collection
' through ConvertList. It then fills the lunch-time and overtime parts through ConvertLunchTime
' and ConvertOverTime, each of which reuses the object the destination already holds or creates
' one when it is Nothing. Every value is copied unchanged and no field is remapped.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter

Namespace V74toV612.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' CWeeklyTimerクラスコンバート
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>CWeeklyTimerクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem _
                (ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, _
                 ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            ' A caller may pass Nothing to get a new V612 object. Otherwise the given object is
            ' filled in place and also returned, so the ByRef argument and the return value refer
            ' to the same instance.
            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable

                ' Count is read without a null check, so the source list must exist. An empty list
                ' yields a new empty collection; any other list is rebuilt entry by entry. Either
                ' way the list dest held before is replaced.
                If 0 = source.WeeklyTimerSettingList.Count Then
                    .WeeklyTimerSettingList = New Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime of dest is passed as the destination so that an existing
                ' object is reused. Assigning the result back keeps the property set when
                ' ConvertLunchTime had to create a new one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the two print permissions are copied. They are written into the Permission
                ' object dest already holds, because no new Permission is created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' CWeeklyTimerSettingListコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>CWeeklyTimerSettingCollectionクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                           As Parameter.CWeeklyTimerSettingCollection
            'カウンタ
            Dim index As Integer = 0
            Dim destlist As Parameter.CWeeklyTimerSettingCollection
            destlist = New Parameter.CWeeklyTimerSettingCollection
            ' Entries are appended in source order, so source item 3 becomes item 3 of the new
            ' list. A list of 0 items leaves the loop unrun and returns an empty collection.
            For index = 0 To sourceList.Count - 1
                ' Each entry is a new object, so the V612 list shares no setting objects with the
                ' V74 one.
                Dim work As Parameter.CWeeklyTimerSetting = New Parameter.CWeeklyTimerSetting()
                work.IsEnable = sourceList.Item(index).IsEnable
                work.Week = sourceList.Item(index).Week

                'OnTime
                With work.OnTime
                    ' The OnTime and OffTime objects are not created here; the fields go into the
                    ' ones the new setting already holds.
                    .Enable = sourceList.Item(index).OnTime.Enable
                    .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                    .Hour = sourceList.Item(index).OnTime.Hour
                    .Minute = sourceList.Item(index).OnTime.Minute
                End With

                'OffTime
                With work.OffTime
                    .Enable = sourceList.Item(index).OffTime.Enable
                    .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                    .Hour = sourceList.Item(index).OffTime.Hour
                    .Minute = sourceList.Item(index).OffTime.Minute
                End With
                destlist.Add(work)
            Next
            Return destlist
        End Function


        ''' <summary>
        ''' CLunchTimeクラスコンバート
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>CLunchTimeクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime _
                (ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                 ByRef dest As Parameter.CLunchTime) As Parameter.CLunchTime
            ' As in ConvertItem, Nothing yields a new CLunchTime and any other object is filled in
            ' place and returned.
            If dest Is Nothing Then dest = New Parameter.CLunchTime
            With dest
                .IsEnable = source.IsEnable

                'OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                'OffTime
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
        ''' Copies the overtime flag together with the password and its enable flag. It reuses dest
        ''' when one is given and creates a COverTime when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, _
                   ByRef dest As Parameter.COverTime) As Parameter.COverTime
            If dest Is Nothing Then dest = New Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
