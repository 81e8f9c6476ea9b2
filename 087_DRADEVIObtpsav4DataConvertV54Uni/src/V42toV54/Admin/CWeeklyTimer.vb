' Converts a V42 weekly timer admin setting into its V54 counterpart by copying each value across.
' ConvertItem fills the target object, or creates it when the caller passes Nothing. It passes the
' schedule list, the lunch break and the overtime parts to the other three functions, which copy
' them field by field. Each function reads its source without checks, so the source must not be
' Nothing.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V42toV54.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common


Namespace V42toV54.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a caller that passes a Nothing variable gets the new object back
        ''' in that variable as well as in the return value. An existing dest is overwritten in
        ''' place, so any member not assigned here keeps its earlier value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer()
            With dest

                .IsEnable = source.IsEnable
                ' The list in dest is always replaced and never merged. An empty source gives a
                ' fresh empty collection, and otherwise ConvertList rebuilds each entry in order.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime and OverTime of dest are passed by reference. The helpers
                ' fill these objects in place when they exist and create new ones when they are
                ' Nothing, and the result is then stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the two print permissions are copied, into the Permission object that dest
                ' already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' One new V54 entry is created for each source entry, and order is kept. For example, a
        ''' source with 3 entries gives 3 entries, and result item 0 comes from source item 0. When
        ''' Count is 0 the loop runs from 0 to -1, which does nothing, so an empty collection is
        ''' returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim oList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            Dim oItem As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                oItem = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With oItem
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
                oList.Add(oItem)
            Next

            Return oList
        End Function


        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime()

            With dest
                .IsEnable = source.IsEnable
                ' The overtime password is copied unchanged, along with its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
