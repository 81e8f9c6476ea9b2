' Converts a V50 weekly timer configuration into its V34 counterpart by copying fields across.
' ConvertItem is the entry point. It fills the given V34 object, or a new one, and hands the
' schedule list to ConvertList and the lunch and overtime sections to ConvertLunchTime and
' ConvertOverTime. It copies the two permission flags itself. Each helper returns the object it
' filled, so the caller stores the return value back on the owning property, and no value is
' reinterpreted on the way.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV34.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter

Namespace V50toV34.Admin
''' <summary>
''' WeeklyTimer 设计信息
''' </summary>
''' <remarks>
''' 14005-127 新增项目
''' </remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' 功能：类型转换
    ''' </summary>
    ''' <param name="source">转换前的数据</param>
    ''' <param name="dest">转换中间过程数据</param>
    ''' <returns>转换后的数据</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer,
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

        ' A caller may pass Nothing as dest; a new V34 object is then created, and because dest is
        ' ByRef the caller's variable receives it too.
        If CObj(dest) Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest

            .IsEnable = source.IsEnable

            ' The source list must not be Nothing, since Count is read unconditionally. Either
            ' branch replaces whatever list dest held before, so old entries never survive, and an
            ' empty source yields an empty V34 collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New V34.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing LunchTime and OverTime objects of dest are handed in so they are filled
            ' in place when present; the helpers create new ones when they are Nothing, and the
            ' result is stored back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only FaxPrint and PcPrint are carried over, and the Permission object is not created
            ' here, so dest must already hold one.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' WeeklyTimerSetting一覧設計情報変換処理
    ''' </summary>
    ''' <param name="sourceList">V50版</param>
    ''' <returns>V34版</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertList(ByVal sourceList As V50.CWeeklyTimerSettingCollection) As V34.CWeeklyTimerSettingCollection

        Dim i As Integer = 0

        Dim dest As V34.CWeeklyTimerSetting
        Dim destList As New V34.CWeeklyTimerSettingCollection

        ' One new V34 entry is built per source entry and appended in order, so index i of the
        ' result matches index i of the source; a source of Count 3 gives three entries.
        For i = 0 To sourceList.Count - 1
            dest = New V34.CWeeklyTimerSetting
            With dest
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week

                ' OnTime and OffTime are not created here, so the V34.CWeeklyTimerSetting
                ' constructor must supply them; the times are copied without any GMT or range
                ' adjustment.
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

            destList.Add(dest)
        Next

        Return destList

    End Function

    ''' <summary>
    ''' LunchTime設計情報変換処理
    ''' </summary>
    ''' <param name="source">V50版</param>
    ''' <param name="dest">設計情報変換中間オブジェクト</param>
    ''' <returns>V34版</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertLunchTime(ByVal source As V50.CLunchTime,
                                  ByRef dest As V34.CLunchTime) As V34.CLunchTime

        ' As in ConvertItem, a Nothing dest is replaced by a new object; otherwise the caller's
        ' object is overwritten field by field.
        If CObj(dest) Is Nothing Then
            dest = New V34.CLunchTime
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
    ''' OverTime設計情報変換処理
    ''' </summary>
    ''' <param name="source">V50版</param>
    ''' <param name="dest">設計情報変換中間オブジェクト</param>
    ''' <returns>V34版</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertOverTime(ByVal source As V50.COverTime,
                                  ByRef dest As V34.COverTime) As V34.COverTime

        ' The password is copied as stored, together with its enable flag.
        If CObj(dest) Is Nothing Then
            dest = New V34.COverTime()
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
