' Converts a V50 weekly timer admin setting into its V70 form by copying values field by field.
' ConvertItem is the entry point. It copies the top-level flag, rebuilds the timer entry list
' through ConvertList, and passes the lunch-time and overtime children already on dest to
' ConvertLunchTime and ConvertOverTime, so those objects are filled rather than replaced. Each
' converter that takes dest ByRef creates it when it is Nothing, so a caller may pass an empty
' variable and then read the built object from that variable or from the return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent


Namespace V50toV70.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>dest</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer

        ' A Nothing dest is replaced by a new V70 object, and because dest is ByRef the caller's
        ' variable then refers to it too. Source must not be Nothing, since every value is read
        ' from it.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gives a new empty V70 collection, and any other list is rebuilt
            ' in order by ConvertList. Either way the list on dest is replaced, so entries it held
            ' before are not kept. The source list itself must not be Nothing, because Count is
            ' read.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing dest's current LunchTime as the ByRef dest lets ConvertLunchTime fill that
            ' object in place, or create one when it is Nothing. The returned object is then
            ' assigned back to the property.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so dest must already hold one. Only FaxPrint and
            ' PcPrint are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V70 collection with one new setting per source entry, in the same order. For
    ''' example, a source with three entries yields three settings at indexes 0, 1 and 2, and an
    ''' empty source gives an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim count As Integer = 0
        Dim destinationList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For count = 0 To sourceList.Count - 1 Step 1
            Dim setting As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            setting.IsEnable = sourceList(count).IsEnable
            setting.Week = sourceList(count).Week
            ' OnTime and OffTime of the new setting are filled in place, so they must exist right
            ' after construction. Enable, GmtDirection, Hour and Minute are copied unchanged, with
            ' no range checks.
            With setting
                With .OnTime
                    .Enable = sourceList(count).OnTime.Enable
                    .GmtDirection = sourceList(count).OnTime.GmtDirection
                    .Hour = sourceList(count).OnTime.Hour
                    .Minute = sourceList(count).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(count).OffTime.Enable
                    .GmtDirection = sourceList(count).OffTime.GmtDirection
                    .Hour = sourceList(count).OffTime.Hour
                    .Minute = sourceList(count).OffTime.Minute
                End With
            End With
            destinationList.Add(setting)
        Next

        Return destinationList

    End Function


    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>dest</returns>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Follows the same create-if-Nothing rule as ConvertItem. The OnTime and OffTime children
        ' of dest are written in place, so they must already exist.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' 変換処理
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>dest</returns>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Copies the enable flag, the password and the password-enable flag as they are, after
        ' replacing a Nothing dest with a new object.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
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
