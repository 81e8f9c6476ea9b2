' Converts a V50 weekly power timer setting into a V41 one. ConvertItem fills the caller's V41
' object, creating it when it is Nothing, and hands the nested parts to the other three methods:
' ConvertList for the per-day schedule list, ConvertLunchTime and ConvertOverTime for the two time
' blocks. Every method copies fields one by one, so the V41 result never shares a source object.
' Each method returns the object it filled, and the caller assigns that result back onto dest.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Namespace V50toV41.Admin
Public Class CWeeklyTimer
#Region "ConvertItem"
    ''' <summary>
    ''' dest is ByRef, so when the caller passes Nothing the new object is also stored in the
    ''' caller's variable. A dest that already exists is updated in place, and any field not copied
    ''' here keeps its earlier value. source and its WeeklyTimerSettingList, LunchTime, OverTime and
    ''' Permission must not be Nothing, because each is read without a check.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            'IsEnableが“TRUE”である場合、CDeviceData.AdminSetting.Permanent.WeeklyTimer.WeeklyTimerSettingListとCDeviceData.AdminSetting.Permanent.WeeklyTimer.Permissionの値が必須です。
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' An empty source list always replaces any list that dest already held with a new
                ' empty collection, so old entries never survive a conversion.
                .WeeklyTimerSettingList = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                ' ConvertList builds a new collection, so later edits to the V50 list do not reach
                ' dest.
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            '20090720 追加
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            ' dest's current LunchTime and OverTime objects are passed in and updated in place
            ' when present. When they are Nothing, the helper creates one, and the returned object
            ' is assigned to the property.
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' The permission flags are written onto dest.Permission as it already exists, and no
            ' new Permission object is created here.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With

        Return dest
    End Function
#End Region

#Region "ConvertList"
    ''' <summary>
    ''' The result keeps the source order, one new V41 setting per source item. A source Count of 0
    ''' gives an upper bound of -1, so the loop is skipped and an empty collection is returned.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For i = 0 To sourceList.Count - 1
            Dim setting As New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With setting
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week

                ' The on and off times are copied into the time objects that the new setting
                ' already exposes, and no time object is replaced here.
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

            '格納
            destList.Add(setting)
        Next

        Return destList
    End Function
#End Region

#Region "ConvertLunchTime"
    ''' <summary>
    ''' Uses the same create-if-Nothing and fill-in-place pattern as ConvertItem. source.OnTime and
    ''' source.OffTime must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' The password is copied as it stands, next to its enable flag, and no transformation is
    ''' applied.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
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
