' Copies a V53 weekly timer admin setting into the V611 object model field by field. ConvertItem
' fills the top-level object and hands the per-day schedule list to ConvertList, the lunch break
' to ConvertLunchTime and the overtime settings to ConvertOverTime. Each ByRef converter creates
' its destination only when it is given Nothing, so a caller can either pass an object to
' overwrite or pass Nothing and use the returned instance. No value is transformed: enable flags,
' GMT direction, hour and minute are copied as they are.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV611
Imports Convert = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.Common
Imports AttributeDefine = DRADEVIO.bt.psa.v4.DataObjectV53.Attribute


Namespace V53toV611.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Fills dest from source and returns that same reference, creating dest only when it is
        ''' Nothing. source and its list, LunchTime, OverTime and Permission are dereferenced
        ''' without checks, so each must be set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Convert.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces the destination's schedule list rather than merging into
                ' it. An empty source list gets a fresh empty collection without calling
                ' ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime goes in ByRef, so an existing object is
                ' overwritten and a missing one is created; the result is assigned back to the
                ' property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is expected to exist on dest already, and only its two print flags
                ' are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection with one V611 setting per source entry, in source order; a
        ''' three-entry source gives three new objects at indices 0 to 2. OnTime and OffTime are
        ''' written through With blocks, so a new setting must construct them itself.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As Convert.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                    As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim x As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                x = New DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With x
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
                dest.Add(x)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same create-if-Nothing pattern as ConvertItem and copies the on and off
        ''' times member by member.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As Convert.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The overtime password is copied exactly as it is stored in the source, together with
        ''' both enable flags.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As Convert.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                       ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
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
