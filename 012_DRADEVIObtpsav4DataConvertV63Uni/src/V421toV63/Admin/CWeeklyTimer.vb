' Converts a V421 weekly timer admin setting into its V63 counterpart by copying each field
' across. ConvertItem drives the conversion: it copies the enable flag, rebuilds the per-day timer
' list through ConvertList, and passes the lunch-time and over-time parts to ConvertLunchTime and
' ConvertOverTime. It then copies two print permissions. Each helper takes the target object
' ByRef. When the target is Nothing, the helper creates it, so the caller gets it back both as the
' return value and through the argument. Nested parts of an existing target are updated in place
' rather than replaced.
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V421toV63.Common

Namespace V421toV63.Admin
''' <summary>
''' CWeekltTimerの変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer
    ''' <summary>
    ''' インスタンスを更新します
    ''' </summary>
    ''' <param name="source">変更元のインスタンス</param>
    ''' <param name="dest">変更先のインスタンス</param>
    ''' <returns>変更先のインスタンス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, a newly created instance is also written back to the caller's
        ' variable, so passing Nothing and ignoring the return value still yields the new object.
        If dest Is Nothing Then
            dest = New v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable

            ' The source list is read through Count, so it must not be Nothing. In both branches
            ' the destination list is replaced by a new collection, so entries already on a reused
            ' dest are dropped rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The existing LunchTime of dest is passed as the target, so it is filled in place
            ' when present and only created when it is Nothing.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so the existing Permission object on dest receives
            ' the values; only FaxPrint and PcPrint are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' CWeeklyTimerSettingCollectionの値を変換します
    ''' </summary>
    ''' <param name="sourceList">変換元の値</param>
    ''' <returns>変換後の値</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim _sourceItem As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim _destItem As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' Always a new collection, so the result never shares items with any earlier V63 list.
        Dim _dest As New v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The order is kept: source item i becomes result item i. With Count 0 the range is 0 To
        ' -1 and the loop body never runs.
        For i = 0 To sourceList.Count - 1
            _sourceItem = sourceList.Item(i)
            _destItem = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With _destItem

                .IsEnable = _sourceItem.IsEnable
                .Week = _sourceItem.Week

                'On時間の設定 
                With .OnTime
                    ' The four time fields are copied into the OnTime object that the newly
                    ' created item already holds, so the item's constructor must supply it.
                    .Enable = _sourceItem.OnTime.Enable
                    .GmtDirection = _sourceItem.OnTime.GmtDirection
                    .Hour = _sourceItem.OnTime.Hour
                    .Minute = _sourceItem.OnTime.Minute
                End With

                'Off時間の設定 
                With .OffTime
                    ' The OffTime copy mirrors OnTime field for field, including the GMT
                    ' direction.
                    .Enable = _sourceItem.OffTime.Enable
                    .GmtDirection = _sourceItem.OffTime.GmtDirection
                    .Hour = _sourceItem.OffTime.Hour
                    .Minute = _sourceItem.OffTime.Minute
                End With

            End With

            _dest.Add(_destItem)
        Next
        Return _dest
    End Function

    ''' <summary>
    ''' LunchTimeを変換します
    ''' </summary>
    ''' <param name="source">変換元の値</param>
    ''' <param name="dest">変換後の値</param>
    ''' <returns>変換後の値</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' This uses the same create-if-Nothing rule as ConvertItem, and the new instance is also
        ' written back through the ByRef argument.
        If dest Is Nothing Then
            dest = New v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            .IsEnable = source.IsEnable

            'On時間設定
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            'Off時間設定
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
    ''' OverTimeを変換します
    ''' </summary>
    ''' <param name="source">変換元の値</param>
    ''' <param name="dest">変換後の値</param>
    ''' <returns>変換後の値</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as stored, with no transformation, next to its own enable
            ' flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class

End Namespace
