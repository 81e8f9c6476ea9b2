Namespace V41toV422.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        ''' <param name="source">Ver 4.1</param>
        ''' <param name="dest">Ver 4.2.2</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, the object created here also reaches the caller's variable,
            ' not just the return value.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' Whichever branch runs, dest ends up with a new collection, so any entries it
                ' held before are dropped rather than merged. source.WeeklyTimerSettingList must
                ' not be Nothing, since Count is called on it.
                If source.WeeklyTimerSettingList.Count() = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the .LunchTime property ByRef makes VB read it, let the callee fill or
                ' create the object, and then write it back. The return value is assigned to the
                ' same property as well, so an existing LunchTime object is updated in place and a
                ' missing one is created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into, not replaced, so dest.Permission must already exist.
                ' Only the fax and PC print flags are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest

        End Function
        ' End "Public Shared Function ConvertItem()"

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="sourceList">WeeklyTimerSettingList</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim List As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim data As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Each source entry becomes a new 4.2.2 setting appended in the same order, so index i
            ' in the result matches index i in the source. An empty source gives an empty
            ' collection.
            For i = 0 To sourceList.Count - 1
                data = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With data
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' OnTime and OffTime are filled member by member rather than assigned, so a
                    ' newly constructed setting must already hold non-Nothing OnTime and OffTime
                    ' objects.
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

                List.Add(data)

            Next

            ConvertList = List

        End Function
        ' End "Public Shared Function ConvertList()"

        ''' <summary>
        ''' ConvertLunchTime
        ''' </summary>
        ''' <param name="source">Ver 4.1</param>
        ''' <param name="dest">Ver 4.2.2</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same fill-or-create rule as ConvertItem: an existing dest keeps its identity, and
            ' only the enable flag and both time points are overwritten.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ' End "Public Shared Function ConvertLunchTime()"

        ''' <summary>
        ''' ConvertOverTime
        ''' </summary>
        ''' <param name="source">Ver 4.1</param>
        ''' <param name="dest">Ver 4.2.2</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as the same value; nothing in this conversion transforms
                ' it.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest

        End Function
        ' End "Public Shared Function ConvertOverTime()"

        'End "Public Class CWeeklyTimer"
    End Class

    'End "Namespace DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V41toV422.Admin"
End Namespace
