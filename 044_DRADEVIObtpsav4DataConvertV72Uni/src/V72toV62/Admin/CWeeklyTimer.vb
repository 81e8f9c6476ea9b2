' Converts a V72 weekly timer admin setting into its V62 counterpart by copying field values into
' V62 objects. ConvertItem is the entry point: it fills the top-level enable flag and permissions
' itself and hands the per-day schedule to ConvertList, the lunch break to ConvertLunchTime and
' the overtime block to ConvertOverTime. Each helper that takes a ByRef dest creates the V62
' object when it is Nothing and otherwise overwrites the given instance, returning that same
' reference. The V72 source objects are only read and are dereferenced without checks, so they
' must not be Nothing.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV62.Device.Common.CEnumDefine
Imports CommonDataObjV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports CommonDataObjV62 = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace V72toV62.Admin
    Public Class CWeeklyTimer
#Region "ConvertItem"
        ''' <summary>
        ''' Because dest is ByRef, a caller passing a Nothing variable receives the new object both
        ''' in that variable and as the return value, while an existing object is updated in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
            Const METHOD_NAME As String = NameOf(CWeeklyTimer) & "#" & NameOf(ConvertItem)
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty V72 list yields a fresh empty V62 collection, and ConvertList would
                ' give the same result, so either branch replaces whatever list dest held before.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the property .LunchTime ByRef makes VB copy its value in and write the
                ' possibly new object back after the call, and the returned reference is then
                ' assigned again.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not recreated: only FaxPrint and PcPrint are written into the
                ' object dest already holds, so its other members keep their earlier values.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function
#End Region

#Region "ConvertList"
        ''' <summary>
        ''' Returns a new V62 collection with one entry per V72 entry, in the same order. For
        ''' example, three source entries at indices 0 to 2 become three appended entries. When
        ''' Count is 0 the loop bound is -1 and the result is empty.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Const METHOD_NAME As String = NameOf(CWeeklyTimer) & "#" & NameOf(ConvertList)
            Dim i As Integer = 0
            Dim oListWeeklyTimer As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                Dim oDestItemSetting As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                oDestItemSetting.IsEnable = sourceList.Item(i).IsEnable
                oDestItemSetting.Week = sourceList.Item(i).Week
                With oDestItemSetting
                    ' OnTime and OffTime belong to the new setting object, and Enable,
                    ' GmtDirection, Hour and Minute are copied without range checks.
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
                oListWeeklyTimer.Add(oDestItemSetting)
            Next
            Return oListWeeklyTimer
        End Function
#End Region

#Region "ConvertLunchTime"
        ''' <summary>
        ''' Copies the enable flag and both time points field for field, filling the OnTime and
        ''' OffTime objects that dest already holds.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Const METHOD_NAME As String = NameOf(CWeeklyTimer) & "#" & NameOf(ConvertLunchTime)
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

#Region "ConvertOverTime"
        ''' <summary>
        ''' The password and its enable flag are copied verbatim, with no transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime
            Const METHOD_NAME As String = NameOf(CWeeklyTimer) & "#" & NameOf(ConvertOverTime)
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime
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
