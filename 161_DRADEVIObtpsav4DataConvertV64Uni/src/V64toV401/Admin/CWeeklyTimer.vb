' Converts a weekly on/off timer admin setting from the V64 data model into the V401 model,
' copying it field by field. ConvertItem is the entry point. It fills the destination, or creates
' one when given Nothing, and rebuilds the day-by-day schedule through ConvertList. It hands the
' lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, passing the destination's
' current sub-objects so they are filled in place when present. Every converter returns the object
' it filled, so callers can either assign the result or rely on the ByRef argument.
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401


Namespace V64toV401.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' When dest is Nothing a new instance is created and, being ByRef, written back to the
        ''' caller's variable as well as returned. The Permission block is written into dest's
        ''' existing Permission object without a Nothing check, so that sub-object must already
        ''' exist on the V401 instance.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V64.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V401.Device.AdminSetting.Permanent.CWeeklyTimer) As V401.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New V401.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, so any entries dest already held are
                ' discarded rather than merged. source.WeeklyTimerSettingList must not be Nothing,
                ' because Count is read directly.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed ByRef. If it is Nothing, the converter builds a
                ' fresh one, and the returned object is assigned back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With
            End With
            Return dest

        End Function


        ''' <summary>
        ''' Builds a brand-new V401 collection with one new setting per source entry, in the same
        ''' index order. Each entry copies the enable flag, the week value, and the on and off times
        ''' (enable, GMT direction, hour and minute). OnTime and OffTime are filled inside the newly
        ''' constructed item, so the V401 constructor is expected to create them.
        ''' </summary>
        Public Shared Function ConvertList( _
              ByVal sourceList As V64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim item As V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim destList As New V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' With an empty source, Count - 1 is -1, the loop body never runs and an empty
            ' collection is returned.
            For i = 0 To sourceList.Count - 1
                item = New V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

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

                destList.Add(item)

            Next
            Return destList

        End Function


#Region "lunch"


        ''' <summary>
        ''' Copies the lunch-break enable flag plus its on and off times into dest, creating dest
        ''' when it is Nothing; the OnTime and OffTime sub-objects of dest are written in place.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V64.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New V401.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

#End Region

#Region "over"

        ''' <summary>
        ''' Copies the overtime enable flag, the password and the password-enable flag unchanged
        ''' into dest, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V64.Device.AdminSetting.Permanent.Parameter.COverTime, _
ByRef dest As V401.Device.AdminSetting.Permanent.Parameter.COverTime) As V401.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New V401.Device.AdminSetting.Permanent.Parameter.COverTime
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
