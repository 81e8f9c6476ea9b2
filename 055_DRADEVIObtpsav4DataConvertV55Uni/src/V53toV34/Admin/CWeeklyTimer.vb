' Copies a V53 weekly timer admin setting into the V34 object model, field by field. ConvertItem
' is the entry point. It fills the destination object, or creates one, and passes the per-day
' schedule list to ConvertList. It passes lunch time to ConvertLunchTime and overtime to
' ConvertOverTime. Each helper reuses the destination member it is given when one exists and
' creates it only when it is Nothing. Destinations are ByRef, so an object created here is also
' written back to the caller's variable as well as returned.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV34.Common.CCommon

Namespace V53toV34.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

            ' When the caller passes Nothing, a new V34 object is created here and, through ByRef,
            ' also replaces the caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                '基本
                .IsEnable = source.IsEnable
                'list
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches replace any list dest already held, so old V34 entries never
                    ' survive; an empty source gives an empty, non-null collection.
                    .WeeklyTimerSettingList = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the existing .LunchTime as dest means it is filled in place when present
                ' and created only when it is Nothing; the result is assigned back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is filled in place on the object dest already exposes; only the fax
                ' and PC print permissions are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V34 collection in source order, one new setting per source item, so 7
        ''' source entries yield 7 entries with matching Week values; an empty source gives an empty
        ''' collection because the loop runs zero times.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0

            Dim objParameterList As New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objParameter As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To sourceList.Count - 1
                objParameter = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With objParameter
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' OnTime and OffTime are filled on the objects the new setting already holds,
                    ' copying enable flag, GMT direction, hour and minute unchanged.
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

                objParameterList.Add(objParameter)
            Next

            Return objParameterList
        End Function

        ''' <summary>
        ''' Uses the same fill-or-create pattern as ConvertItem and copies the enable flag plus the
        ''' four fields of both the on and off times unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, the password and its enable flag unchanged, filling
        ''' dest in place or creating it when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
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
