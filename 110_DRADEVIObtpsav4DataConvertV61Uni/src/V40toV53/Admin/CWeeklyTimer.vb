' Converts a V40 weekly timer setting into its V53 form by copying fields one by one, with no
' value changed on the way. ConvertItem is the entry point: it fills the caller's V53 object, or
' creates one when Nothing is passed, and rebuilds the per-day setting list through ConvertList.
' It then hands the target's existing lunch-time and overtime objects to ConvertLunchTime and
' ConvertOverTime to be filled or created. Each helper that takes a ByRef target keeps this
' fill-or-create contract and returns the object it filled.
Imports System
 
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace V40toV53.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' The return value and the caller's dest variable end up as the same object, and a
        ''' passed-in target keeps any members this method does not set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            End If

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list yields a fresh empty collection, which is what ConvertList
                ' would also return, since its loop runs from 0 to -1 zero times; either way the
                ' target's previous list is replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The target's current lunch-time and overtime objects are passed so they are
                ' filled in place; because a property is passed ByRef, VB also writes a newly
                ' created object back into it after the call.
                .LunchTime = ConvertLunchTime(source.LunchTime _
                                              , .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime _
                                           , .OverTime)

                ' Permission is filled in place and nothing here creates it, so the target must
                ' already hold a Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection with one converted entry per source entry, in index order: a
        ''' source of three settings gives three entries at positions 0, 1 and 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As _
            DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0

            Dim destList As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To source.Count - 1
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With dest
                    .IsEnable = source.Item(i).IsEnable
                    .Week = source.Item(i).Week

                    ' OnTime and OffTime of each new setting are filled, not created, so they must
                    ' exist once the V53 setting is constructed; hour 8 and minute 30 in the
                    ' source stay 8 and 30.
                    With .OnTime
                        .Enable = source.Item(i).OnTime.Enable
                        .GmtDirection = source.Item(i).OnTime.GmtDirection 'V23
                        .Hour = source.Item(i).OnTime.Hour
                        .Minute = source.Item(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = source.Item(i).OffTime.Enable
                        .GmtDirection = source.Item(i).OffTime.GmtDirection 'V23
                        .Hour = source.Item(i).OffTime.Hour
                        .Minute = source.Item(i).OffTime.Minute

                    End With

                End With

                destList.Add(dest)

            Next i

            Return destList

        End Function

        ''' <summary>
        ''' Same fill-or-create contract as ConvertItem; the on and off times are copied field by
        ''' field and must already exist on the target.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                      ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                      ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
                
            End If

            With DirectCast(dest, DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime)
                .IsEnable = source.IsEnable

                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection 'V23
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute

                End With

                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection 'V23
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the enable flag, the password and the password's enable flag as they are, with no
        ''' check or change.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                              ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime _
                                              ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            End If

            With DirectCast(dest, DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime)
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class

End Namespace
