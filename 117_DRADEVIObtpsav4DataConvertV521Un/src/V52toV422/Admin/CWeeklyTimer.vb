' Copies weekly timer settings from one Permanent.CWeeklyTimer into another of the same type,
' field by field. ConvertItem is the entry point: it fills or creates the destination, then hands
' the setting list, lunch time and over time to ConvertList, ConvertLunchTime and ConvertOverTime.
' Each of those returns the object it filled. The converters that take dest ByRef create it when
' it is Nothing, so the caller's variable then points at the new object. Nested objects such as
' OnTime, OffTime and Permission are written through without being created here, so the
' destination types must already hold them.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Namespace V52toV422.Admin
    Public Class CWeeklyTimer
        '''>>>Debug 2011/02/21
#Region "ConvertItem"
        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
              ByVal source As Permanent.CWeeklyTimer _
            , ByRef dest As Permanent.CWeeklyTimer _
        ) As Permanent.CWeeklyTimer
            ' Creating dest here and assigning it back through ByRef means a caller that passes
            ' Nothing gets the new object both as the return value and in its own variable.
            If dest Is Nothing Then
                dest = New Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches give dest a new collection rather than the source's own list. An
                ' empty source therefore yields an empty collection, the same result ConvertList
                ' would give for zero items.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current dest.LunchTime is passed in to be filled in place. If it is Nothing,
                ' ConvertLunchTime creates one, and that new object is stored back here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest must already carry a Permission object;
                ' only the two print flags are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            ConvertItem = dest
        End Function
        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
            ByVal sourceList As Permanent.Parameter.CWeeklyTimerSettingCollection _
        ) As Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim detList As New Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim det As Permanent.Parameter.CWeeklyTimerSetting
            ' A Count of zero makes the loop run no times and returns an empty collection. Each
            ' item is a new CWeeklyTimerSetting, so later edits to the result do not touch the
            ' source items.
            For i = 0 To sourceList.Count - 1
                det = New Permanent.Parameter.CWeeklyTimerSetting
                With det
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are written through rather than created, so a new
                    ' CWeeklyTimerSetting must already hold both. Each keeps its enable flag, GMT
                    ' direction, hour and minute exactly as in the source, with no range check.
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                detList.Add(det)
            Next
            ConvertList = detList
        End Function
        ''' <summary>
        ''' ConvertLunchTime
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime( _
              ByVal source As Permanent.Parameter.CLunchTime _
            , ByRef dest As Permanent.Parameter.CLunchTime _
        ) As Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New Permanent.Parameter.CLunchTime
            End If
            With dest
                '<----V5.3
                .IsEnable = source.IsEnable
                '---->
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
            ConvertLunchTime = dest
        End Function
        ''' <summary>
        ''' ConvertOverTime
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime( _
              ByVal source As Permanent.Parameter.COverTime _
            , ByRef dest As Permanent.Parameter.COverTime _
        ) As Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New Permanent.Parameter.COverTime
            End If

            ' The password and its enable flag are copied as given; nothing here checks or changes
            ' them.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            ConvertOverTime = dest
        End Function
#End Region
        '<<<Debug 2011/02/21
    End Class
End Namespace
