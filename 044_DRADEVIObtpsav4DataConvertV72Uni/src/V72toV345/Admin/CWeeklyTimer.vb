' Copies a V72 weekly-timer admin setting into the V345 object model, field by field. ConvertItem
' is the entry point. It sets the enable flag and the print permissions itself, and passes the day
' list, lunch time and overtime to ConvertList, ConvertLunchTime and ConvertOverTime. The
' lunch-time and overtime helpers, like ConvertItem, refill a destination that is passed in and
' create one only when it is Nothing, while ConvertList always builds a new collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports JoinV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports JoinV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent

Namespace V72toV345.Admin
    Public Class CWeeklyTimer

#Region "Public Method"

        ''' <summary>
        ''' Because dest is ByRef, a caller whose variable is Nothing gets that variable set to the
        ''' new object as well as the return value. A non-Nothing dest is updated in place and keeps
        ''' any members not written here.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As JoinV72.CWeeklyTimer, ByRef dest As JoinV345.CWeeklyTimer) As JoinV345.CWeeklyTimer

            If dest Is Nothing Then
                dest = New JoinV345.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gives a new empty V345 collection without calling
                ' ConvertList. Either way the destination list is replaced, never merged with the
                ' entries it already held.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New JoinV345.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The property is passed ByRef, so Visual Basic writes the helper's result back
                ' after the call. An existing lunch-time object is refilled in place and a missing
                ' one is created by the helper.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not replaced: only the fax-print and PC-print flags of the
                ' destination's existing Permission object are overwritten.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

#End Region

#Region "Private Method"
        Public Overloads Shared Function ConvertList(ByVal sourceList As JoinV72.Parameter.CWeeklyTimerSettingCollection) As JoinV345.Parameter.CWeeklyTimerSettingCollection
            Dim cnt As Integer = 0
            Dim _destList As New JoinV345.Parameter.CWeeklyTimerSettingCollection

            ' Entries are converted in index order, so the n-th V345 setting comes from the n-th
            ' V72 setting. For three source days cnt runs 0, 1, 2 and three new settings are
            ' added.
            For cnt = 0 To sourceList.Count - 1
                Dim listItem As New JoinV345.Parameter.CWeeklyTimerSetting
                listItem.IsEnable = sourceList(cnt).IsEnable
                listItem.Week = sourceList(cnt).Week

                With listItem
                    ' On and off times each carry the same four values (enable, GMT direction,
                    ' hour, minute), copied without range checks.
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
                _destList.Add(listItem)
            Next cnt

            Return _destList
        End Function

        Public Overloads Shared Function ConvertLunchTime(ByVal source As JoinV72.Parameter.CLunchTime, ByRef dest As JoinV345.Parameter.CLunchTime) As JoinV345.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New JoinV345.Parameter.CLunchTime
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
        ''' Only the enable flag, the password and the password-enable flag are copied, and the
        ''' password is transferred as it stands.
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime(ByVal source As JoinV72.Parameter.COverTime, ByRef dest As JoinV345.Parameter.COverTime) As JoinV345.Parameter.COverTime

            If dest Is Nothing Then
                dest = New JoinV345.Parameter.COverTime
            End If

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
