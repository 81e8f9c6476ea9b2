' Copies a v4 (V50) weekly timer setting into the v3 (V30) model. ConvertItem fills the top-level
' flag and the permissions itself. It delegates the day list to ConvertList, and the lunch and
' overtime parts to ConvertLunchTime and ConvertOverTime. The imported v3 namespaces supply the
' unqualified parameter type names used below.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common


Namespace V50toV30.Admin
    Public Class CWeeklyTimer


#Region "Property"


        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                         ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' The day list is replaced rather than merged: an empty source gives a new empty
                ' collection, and otherwise the new collection from ConvertList is assigned.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime and OverTime objects are passed in, so they are reused
                ' when present or created when Nothing, and the result is stored back.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                '<Permission>
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
                '</Permission>

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a fresh collection with one new CWeeklyTimerSetting per source entry, in source
        ''' order. Each copy gets IsEnable and Week, plus the Enable, GmtDirection, Hour and Minute
        ''' of both OnTime and OffTime.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
             As CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            Dim newList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim copyItem As New CWeeklyTimerSetting

                copyItem.IsEnable = sourceList.Item(i).IsEnable
                copyItem.Week = sourceList.Item(i).Week

                With copyItem
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute

                    End With
                End With
                newList.Add(copyItem)
            Next

            Return newList


        End Function


        ''' <summary>
        ''' Fills dest, creating it when Nothing, with the enable flag and the four fields of the on
        ''' and off times; dest is also returned so callers can assign the result.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then dest = New CLunchTime()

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
        ''' Copies the overtime flag, Password and IsPasswordEnable unchanged, creating dest first
        ''' when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then dest = New COverTime()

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
