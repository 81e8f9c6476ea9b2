' Converts a V54 weekly timer admin setting into its V66 form by copying values field by field.
' ConvertItem is the entry point. It fills the caller's V66 object, or a new one when the caller
' passes Nothing. It hands the weekly schedule list to ConvertList and the lunch and overtime
' parts to ConvertLunchTime and ConvertOverTime. Each helper either builds a fresh V66 object or
' writes into the one it is given, and returns it so the caller can assign it back.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V54toV66.Admin
    '------------------------------------------------------------------------------
    ' クラス名     ：Device/AdminSetting/Permanent/CWeeklyTimer
    '------------------------------------------------------------------------------
    Public Class CWeeklyTimer

#Region "Public Method"
        '------------------------------------------------------------------------------
        ' 機能         ：オブジェクトの変換
        ' 返り値       ：変換後のオブジェクト
        ' 機能説明     ：オブジェクトの変換
        ' 備考         ：
        '------------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, the object created here also replaces the caller's variable,
            ' so the caller's variable and the return value refer to the same instance.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Count is read directly, so the source list must not be Nothing. An empty source
                ' gives a fresh empty V66 collection, which replaces any list dest held before.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current V66 LunchTime is passed in so that an existing object is filled in
                ' place. When it is Nothing the helper creates one, and either way the returned
                ' object is assigned back. OverTime on the next line follows the same rule.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission values are written into the Permission object dest already holds; no
                ' Permission object is created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V66 collection holding one new setting per source entry, in the same order.
        ''' For example, three source settings give three converted settings at indexes 0 to 2. An
        ''' empty source list skips the loop and returns an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim idx As Integer = 0
            Dim dest As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim setting As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For idx = 0 To sourceList.Count - 1
                setting = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With setting
                    .IsEnable = sourceList(idx).IsEnable
                    .Week = sourceList(idx).Week

                    ' OnTime and OffTime are filled field by field inside the objects the new
                    ' setting already holds; they are not replaced with new objects.
                    With .OnTime
                        .Enable = sourceList(idx).OnTime.Enable
                        .GmtDirection = sourceList(idx).OnTime.GmtDirection
                        .Hour = sourceList(idx).OnTime.Hour
                        .Minute = sourceList(idx).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(idx).OffTime.Enable
                        .GmtDirection = sourceList(idx).OffTime.GmtDirection
                        .Hour = sourceList(idx).OffTime.Hour
                        .Minute = sourceList(idx).OffTime.Minute
                    End With
                End With

                dest.Add(setting)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Uses the same create-if-Nothing rule as ConvertItem. The on and off times are copied
        ''' into the sub-objects dest already holds.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied as they are, with no transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

#End Region
    End Class
End Namespace
