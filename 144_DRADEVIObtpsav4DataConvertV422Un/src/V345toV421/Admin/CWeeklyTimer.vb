' Converts V345 weekly timer settings to V421. ConvertItem copies the top-level flag and the
' permissions itself. It hands the per-day schedule to ConvertList and the lunch and overtime
' blocks to ConvertLunchTime and ConvertOverTime, each of which fills or creates its own V421
' object. Every value is copied field by field; nothing is renamed or recomputed.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent

Namespace V345toV421.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' source and its nested objects must be non-null, since they are read without checks; dest
        ''' is created when Nothing, and is both returned and written back through ByRef.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As V345.CWeeklyTimer, ByRef dest As V421.CWeeklyTimer) As V421.CWeeklyTimer

            If dest Is Nothing Then
                dest = New V421.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace whatever schedule dest held, so an empty source leaves
                ' dest with an empty collection rather than its previous entries.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V421.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the property ByRef lets the helper create the object when it is Nothing;
                ' VB writes the ByRef value back to the property, and the assignment stores the
                ' same instance again.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint 'print.Value26[PC_Print],Value45 deleted
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection with one V421 setting per source entry, in the same order; three
        ''' source entries give three settings at indexes 0 to 2, each with its on and off times
        ''' copied field by field.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As V345.Parameter.CWeeklyTimerSettingCollection) As V421.Parameter.CWeeklyTimerSettingCollection
            Dim iIndex As Integer = 0
            Dim retAddr As New V421.Parameter.CWeeklyTimerSettingCollection
            Dim objData As V421.Parameter.CWeeklyTimerSetting
            For iIndex = 0 To sourceList.Count - 1
                ' A new object on each pass keeps the added entries distinct; reusing one instance
                ' would add the same reference several times.
                objData = New V421.Parameter.CWeeklyTimerSetting
                With objData
                    .IsEnable = sourceList(iIndex).IsEnable
                    .Week = sourceList(iIndex).Week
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
                retAddr.Add(objData)
            Next

            Return retAddr
        End Function

        Public Overloads Shared Function ConvertLunchTime(ByVal source As V345.Parameter.CLunchTime, ByRef dest As V421.Parameter.CLunchTime) As V421.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New V421.Parameter.CLunchTime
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

        Public Overloads Shared Function ConvertOverTime(ByVal source As V345.Parameter.COverTime, ByRef dest As V421.Parameter.COverTime) As V421.Parameter.COverTime

            If dest Is Nothing Then
                dest = New V421.Parameter.COverTime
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
