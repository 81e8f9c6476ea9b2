' Copies a v4 weekly timer setting into the v3 object model field by field, without translating
' any value. ConvertItem fills the top-level object and hands the per-day list, the lunch-time
' window and the overtime block to ConvertList, ConvertLunchTime and ConvertOverTime. ConvertItem,
' ConvertLunchTime and ConvertOverTime reuse a v3 object the caller passes in, so existing v3 data
' is overwritten in place; they create one only when given Nothing. ConvertList always builds a
' fresh collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent


Namespace V55toV31.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Each of source, its WeeklyTimerSettingList, LunchTime, OverTime and Permission is read
        ''' without a check, so none may be Nothing. Because dest is ByRef, a caller that passes
        ''' Nothing gets the new object back through the argument as well as through the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a new empty v3 collection, which is what ConvertList
                ' would return for it. Either way the dest list is replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' VB passes the property ByRef by copying its value in and back out. An existing
                ' LunchTime object is therefore updated in place and a missing one is created, and
                ' the returned reference is then assigned again.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only FaxPrint and PcPrint are copied, into the Permission object dest already
                ' holds; nothing here creates that object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Builds a new v3 collection holding one new setting per source item, in source order, so
        ''' item i of the result comes from item i of the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer
            Dim WeeklyTimerSetting As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            i = 0
            dest = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For i = 0 To sourceList.Count - 1
                WeeklyTimerSetting = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With WeeklyTimerSetting
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' The on and off times are written into the sub-objects that the new v3
                    ' setting already exposes. Enable, GmtDirection, Hour and Minute are copied as
                    ' they are, with no range check.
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
                dest.Add(WeeklyTimerSetting)
            Next

            Return dest
        End Function

        ''' <summary>
        ''' Updates dest in place, or creates it when it is Nothing, and copies the enable flag and
        ''' both time points unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Copies the enable flag, the password and the password enable flag verbatim into an
        ''' existing or new v3 object.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime()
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
