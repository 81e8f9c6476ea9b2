' Converts a weekly on/off timer setting from the V345 data model into the V65 model by copying
' values field by field. ConvertItem is the entry point: it fills the destination, creating it
' when the caller passes Nothing. It hands the per-day schedule list to ConvertList and the lunch
' and overtime blocks to ConvertLunchTime and ConvertOverTime, and copies the two print
' permissions itself. All four methods are shared and keep no state; each reads only its source
' argument and writes only its destination, so no call order is required. No value is transformed
' on the way: GMT direction, hours, minutes and the overtime password all arrive unchanged.
Namespace V345toV65.Admin
''' <summary>
''' CWeeklyTimerクラス
''' </summary>
''' <remarks></remarks>
''' <history>2012.06.19 v4.0対応</history>
Public Class CWeeklyTimer


    ''' <summary>
    ''' アイテムの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">格納先</param>
    ''' <returns>CWeeklyTimer</returns>
    ''' <remarks></remarks>
    ''' <history>2012.06.19 v4.0対応</history>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer

        ' If no incoming data, then define parameter
        If dest Is Nothing Then
            ' dest is ByRef, so a caller variable holding Nothing is also pointed at this new
            ' object, besides receiving it as the return value. When an existing dest is passed
            ' in, any member not written below keeps its previous value. source is never checked
            ' and must not be Nothing.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        ' Convert data
        With dest
            ' Is Enable
            .IsEnable = source.IsEnable
            ' WeeklyTimerSettingList
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' An empty source list gives a new empty collection. ConvertList would return the
                ' same thing, so this branch only skips its loop. Either way the destination list
                ' is replaced rather than merged, so schedules already held by dest are dropped.
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' LunchTime
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            ' OverTime
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' FaxPrint
            With .Permission
                ' Permission is written into, not created, so dest.Permission must already be
                ' non-Nothing; only the fax and PC print flags are carried over.
                .FaxPrint = source.Permission.FaxPrint
                ' PcPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        ' Return data
        Return dest
    End Function

    ''' <summary>
    ''' リストの変換
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>CWeeklyTimerSettingCollection</returns>
    ''' <remarks></remarks>
    ''' <history>2012.06.19 v4.0対応</history>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' index walks sourceList from 0 to Count - 1, so the output keeps the source order:
        ' element i of sourceList becomes element i of destList.
        Dim index As Integer = 0
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' A fresh collection is built on every call, so the result never shares its list object
        ' with the caller's existing destination.
        destList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' dest is reassigned to a new setting on each pass, so every element added to destList is
        ' a distinct object.
        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' With Count = 0 the upper bound is -1 and the body never runs, giving an empty
        ' collection; sourceList itself must not be Nothing. OnTime and OffTime of each new
        ' setting are written through rather than created, so a newly constructed setting must
        ' already hold both.
        For index = 0 To sourceList.Count - 1

            ' インスタンスの生成
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Convert data
            With dest
                ' Is Enable
                .IsEnable = sourceList(index).IsEnable
                ' Week
                .Week = sourceList(index).Week
                ' ------------------------------
                ' On Time
                ' ------------------------------
                With .OnTime
                    ' Enable
                    .Enable = sourceList(index).OnTime.Enable
                    ' GMT Direction
                    .GmtDirection = sourceList(index).OnTime.GmtDirection
                    ' Hour
                    .Hour = sourceList(index).OnTime.Hour
                    ' Minute
                    .Minute = sourceList(index).OnTime.Minute
                End With
                ' ------------------------------
                ' Off Time
                ' ------------------------------
                With .OffTime
                    ' Enable
                    .Enable = sourceList(index).OffTime.Enable
                    ' GMT Direction
                    .GmtDirection = sourceList(index).OffTime.GmtDirection
                    ' Hour
                    .Hour = sourceList(index).OffTime.Hour
                    ' Minute
                    .Minute = sourceList(index).OffTime.Minute
                End With
            End With

            ' リストに追加
            destList.Add(dest)

        Next

        ' 結果を返す
        Return destList
    End Function

    ''' <summary>
    ''' LunchTimeの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">格納先</param>
    ''' <returns>CLunchTime</returns>
    ''' <remarks></remarks>
    ''' <history>2012.06.19 v4.0対応</history>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' If no incoming data, then define parameter
        If dest Is Nothing Then
            ' From ConvertItem, the current dest.LunchTime property is passed ByRef. VB copies the
            ' property value in and writes it back afterwards, so a Nothing property is filled
            ' here and then set again by the assignment of the return value. The same holds for
            ' OverTime.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If


        ' Convert data
        With dest
            ' Is Enable
            .IsEnable = source.IsEnable
            ' ------------------------------
            ' On Time
            ' ------------------------------
            With .OnTime
                ' Enable
                .Enable = source.OnTime.Enable
                ' GMT Direction
                .GmtDirection = source.OnTime.GmtDirection
                ' Hour
                .Hour = source.OnTime.Hour
                ' Minute
                .Minute = source.OnTime.Minute
            End With
            ' ------------------------------
            ' Off Time
            ' ------------------------------
            With .OffTime
                ' Enable
                .Enable = source.OffTime.Enable
                ' GMT Direction
                .GmtDirection = source.OffTime.GmtDirection
                ' Hour
                .Hour = source.OffTime.Hour
                ' Minute
                .Minute = source.OffTime.Minute
            End With

        End With

        ' Return data
        Return dest
    End Function

    ''' <summary>
    ''' OverTimeの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">格納先</param>
    ''' <returns>COverTime</returns>
    ''' <remarks></remarks>
    ''' <history>2012.06.19 v4.0対応</history>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime

        ' If no incoming data, then define parameter
        If dest Is Nothing Then
            ' Only IsEnable, Password and IsPasswordEnable are written. The password is copied
            ' verbatim with no check or conversion, and other members of an existing dest keep
            ' their values.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        ' Convert data
        With dest
            ' Is Enable
            .IsEnable = source.IsEnable
            ' Password
            .Password = source.Password
            ' Is Password Enable
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        ' Return data
        Return dest
    End Function

End Class
End Namespace
