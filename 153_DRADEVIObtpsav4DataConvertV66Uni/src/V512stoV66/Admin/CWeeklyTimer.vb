' Copies the weekly timer administrator settings from a V512s object into a V66 object.
' ConvertItem copies the enable flag and two print permissions itself. It hands the on/off
' schedule to ConvertList, which always builds a new collection, and the lunch and overtime blocks
' to ConvertLunchTime and ConvertOverTime. Those two write into the sub-objects dest already has.
' Every method that takes dest ByRef creates a new instance when it receives Nothing, and the
' caller's variable then holds that instance. The methods are Shared and keep no state between
' calls.
Imports System
Imports DRADEVIO.bt.psa.v2.DataConvert
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V512stoV66.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Fills dest and returns that same object. source and its WeeklyTimerSettingList,
        ''' LunchTime, OverTime and Permission members are read without a Nothing check, so none of
        ''' them may be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                    ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                            As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, so entries dest held before are always
                ' discarded. An empty source list yields an empty V66 collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    '■□■□【既存バグ修正】 ここから 2012.08.15■□■□
                    .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                    '■□■□【既存バグ修正】 ここまで 2012.08.15■□■□
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' A property passed ByRef is copied in and written back after the call. If
                ' dest.LunchTime is Nothing it ends up holding the new object; otherwise the
                ' existing object is updated in place.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Only FaxPrint and PcPrint are copied. The Permission object already on dest is
                ' written to, not replaced.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Builds a fresh V66 collection with one new item per source entry, in source order. For
        ''' example, three source entries at indexes 0 to 2 give three items in the same order. With
        ''' Count 0 the loop runs from 0 To -1, does not run at all, and an empty collection is
        ''' returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim l As Integer = 0
            Dim d66 As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim itemObj As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For l = 0 To sourceList.Count - 1

                ' A new item each pass keeps the converted entries from sharing one object.
                itemObj = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With itemObj
                    .IsEnable = sourceList.Item(l).IsEnable
                    .Week = sourceList.Item(l).Week
                    ' The OnTime and OffTime sub-objects belong to the new item and are filled
                    ' field by field with the enable flag, GMT direction, hour and minute.
                    With .OnTime
                        .Enable = sourceList.Item(l).OnTime.Enable
                        .GmtDirection = sourceList.Item(l).OnTime.GmtDirection
                        .Hour = sourceList.Item(l).OnTime.Hour
                        .Minute = sourceList.Item(l).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(l).OffTime.Enable
                        .GmtDirection = sourceList.Item(l).OffTime.GmtDirection
                        .Hour = sourceList.Item(l).OffTime.Hour
                        .Minute = sourceList.Item(l).OffTime.Minute
                    End With
                End With
                d66.Add(itemObj)
            Next

            Return d66
        End Function


        ''' <summary>
        ''' Copies the enable flag and the four on-time and off-time fields into dest, creating dest
        ''' when it is Nothing. source and its OnTime and OffTime must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, password and password-enable flag into dest, creating dest when
        ''' it is Nothing. The password value is copied exactly as source holds it.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                            As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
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
