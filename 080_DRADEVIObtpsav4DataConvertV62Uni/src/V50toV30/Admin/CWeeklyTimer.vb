' Converts the weekly timer setting from the v4 V50 model to the v3 V30 model. ConvertItem copies
' the top-level flag and permissions and hands the weekly list, lunch time and overtime to the
' helpers here. ConvertList builds a new collection, while ConvertLunchTime and ConvertOverTime
' fill the object they are given, or create one when it is Nothing. Values are copied field by
' field, with no range checks or conversions.
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V50toV30.Admin
    Public Class CWeeklyTimer

#Region " ConvertItem "

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                ' Both branches replace dest's existing list instead of appending to it, so
                ' earlier entries never survive. With zero source entries, dest gets an empty
                ' collection.
                If 0 = source.WeeklyTimerSettingList.Count Then
                    .WeeklyTimerSettingList = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed in so it is filled in place when present. The
                ' returned object is assigned back, so a Nothing LunchTime ends up replaced by the
                ' one the helper creates. OverTime below works the same way.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    ' These flags are written into dest's existing Permission object, so
                    ' Permission must not be Nothing on dest.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim tmpWeeklyTimer As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                ' A new setting object is made on every pass, so entries never share state, and
                ' Add keeps the source order: source items 0 and 1 become dest items 0 and 1.
                tmpWeeklyTimer = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With tmpWeeklyTimer
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    ' Hour and Minute are copied exactly along with GmtDirection, so a time of
                    ' 8:30 stays 8:30 with the same direction; no zone conversion is applied.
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

                destList.Add(tmpWeeklyTimer)
            Next

            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Because dest is ByRef, a newly created object here is also seen by the caller,
            ' including the LunchTime property passed from ConvertItem.
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as-is, together with its separate enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
