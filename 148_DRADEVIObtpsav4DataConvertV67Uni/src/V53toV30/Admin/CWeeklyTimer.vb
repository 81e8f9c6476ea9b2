' Copies a V5.3 weekly timer setting into the V3.0 model field by field, with no value translated
' on the way. ConvertItem drives the work. It replaces the per-day list through ConvertList, then
' passes the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime. Those two
' update an existing destination object, or create one when given Nothing.
Imports System.Linq

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Imports D30V = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports D30C = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports D30P = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports D53C = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Namespace V53toV30.Admin
    Public Class CWeeklyTimer

#Region "Convert"

        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing, the object created here is written
        ''' back to the caller's variable as well as returned. source and its list, LunchTime,
        ''' OverTime and Permission are read without checks and must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As D53C.CWeeklyTimer, ByRef dest As D30C.CWeeklyTimer) As D30C.CWeeklyTimer

            If (dest Is Nothing) Then
                dest = New D30C.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The list is replaced, not merged. An empty source gives a fresh empty
                ' collection, which is what ConvertList would give too, since its loop would run
                ' from 0 to -1.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New D30P.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest.Permission must already exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V3.0 setting for each source entry and keeps source order: a source of 3
        ''' entries yields settings for indexes 0, 1 and 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As D30P.CWeeklyTimerSettingCollection
            Dim _destList As New D30P.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim _destSetting As D30P.CWeeklyTimerSetting

            For index = 0 To sourceList.Count - 1
                _destSetting = New D30P.CWeeklyTimerSetting
                With _destSetting
                    .IsEnable = sourceList.Item(index).IsEnable
                    .Week = sourceList.Item(index).Week
                    ' OnTime and OffTime are filled on the objects a new CWeeklyTimerSetting
                    ' already holds; they are not created here.
                    With .OnTime
                        .Enable = sourceList.Item(index).OnTime.Enable
                        .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                        .Hour = sourceList.Item(index).OnTime.Hour
                        .Minute = sourceList.Item(index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(index).OffTime.Enable
                        .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                        .Hour = sourceList.Item(index).OffTime.Hour
                        .Minute = sourceList.Item(index).OffTime.Minute
                    End With
                End With

                _destList.Add(_destSetting)
            Next

            Return _destList
        End Function

        ''' <summary>
        ''' Reuses dest when given one and overwrites only the flag and the on/off times, so OnTime
        ''' and OffTime must already exist on it.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As D30P.CLunchTime) As D30P.CLunchTime

            If (dest Is Nothing) Then
                dest = New D30P.CLunchTime()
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
        ''' Password and IsPasswordEnable are copied separately, so the password value travels even
        ''' when its flag is off.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As D30P.COverTime) As D30P.COverTime

            If (dest Is Nothing) Then
                dest = New D30P.COverTime()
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
