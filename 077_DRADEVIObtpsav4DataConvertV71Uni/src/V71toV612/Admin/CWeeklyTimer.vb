' Converts V71 weekly timer settings into V612 objects, with ConvertItem as the entry point. It
' copies the enable flag, rebuilds the per-day list through ConvertList, fills the lunch and
' overtime sub-objects through ConvertLunchTime and ConvertOverTime by handing them the
' destination's current members, and copies the two print permissions. The ByRef helpers reuse a
' destination that is supplied and create one only when it is Nothing, so a caller can either fill
' an existing object or get a new one back. With Option Strict Off, assignments here may perform
' implicit narrowing conversions at run time instead of failing to compile.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V71toV612.Admin
    ''' <summary>
    ''' Copies the weekly power timer from the V71 data object into the V612 one member by member;
    ''' no value is validated or range-checked on the way.
    ''' </summary>
    Public Class CWeeklyTimer

        '***************************************************************************************************
        '*Function     ：CWeeklyTimer()
        '*Discription  : 	weeklytimerv612 オブジェクトにコピーする
        '*Input        : weeklytimer72 オブジェクト
        '*Output       : weeklytimerv612 オブジェクト
        '*History      : [2013/11/19] 初版作成
        '***************************************************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

            ' When dest is Nothing a new object is created and, since dest is ByRef, the caller's
            ' variable is set to it as well; that same object is returned.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a new empty collection instead of a ConvertList
                ' call; either way the destination's previous list is replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing LunchTime is passed in so the helper fills it in place if present,
                ' or creates one if it is Nothing; the result is then assigned back to the
                ' property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '2011.11.01 permission属性タイプ変更 start-------------------------------------------------
                .Permission.FaxPrint = source.Permission.FaxPrint
                ' Only FaxPrint and PcPrint are copied onto the destination's existing Permission
                ' object, so a newly created dest relies on its constructor for that object.
                .Permission.PcPrint = source.Permission.PcPrint
                '-------------------------------------------------------------------------------------------

            End With
            Return dest
        End Function


        '***************************************************************************************************
        '*Function     ：ConvertList()
        '*Discription  : 	weeklytimerlist オブジェクトにコピーする
        '*Input        : weeklytimerlist72 オブジェクト
        '*Output       : weeklytimerlist オブジェクト
        '*History      : [2013/11/19] 初版作成
        '***************************************************************************************************
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new collection with one V612 setting per source entry, in the same index
            ' order; each setting's on and off times copy enable, GMT direction, hour and minute.
            Dim i As Integer = 0
            Dim destList As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For i = 0 To sourceList.Count - 1
                Dim dest As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' Relies on the freshly constructed setting already holding OnTime and OffTime
                    ' objects; if either were Nothing these assignments would throw.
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


        '***************************************************************************************************
        '*Function     ：ConvertLunchTime()
        '*Discription  : 	locktime オブジェクトにコピーする
        '*Input        : locktime72 オブジェクト
        '*Output       : locktime オブジェクト
        '*History      : [2013/11/19] 初版作成
        '***************************************************************************************************
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime


            ' Same reuse-or-create rule as ConvertItem: an existing dest is overwritten in place,
            ' otherwise a new one is created and handed back through the ByRef argument.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The existing OnTime and OffTime sub-objects of dest are written into, so a dest
                ' created here relies on its constructor to supply them.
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


        '***************************************************************************************************
        '*Function     ：ConvertOverTime()
        '*Discription  : 	overtime オブジェクトにコピーする
        '*Input        : overtime72 オブジェクト
        '*Output       : overtime オブジェクト
        '*History      : [2013/11/19] 初版作成
        '***************************************************************************************************
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime


            ' Copies only the enable flag, password and password-enable flag; any other COverTime
            ' members of a reused dest keep their previous values.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime()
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
