' Copies a V74 weekly timer setting into the V70 weekly timer object, field by field. ConvertItem
' is the entry point. It fills or creates the destination, rebuilds the per-day timer list through
' ConvertList, and hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime, which fill them the same way. No state is kept between calls: each method reads
' only its source argument and writes only its destination or a new object.
Option Strict On
Option Explicit On
Option Infer On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

#Region "Class"
Namespace V74toV70.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Fills dest in place when the caller supplies one and creates a new V70 object when dest
        ''' is Nothing. Because dest is ByRef, the caller's variable then refers to the same
        ''' instance that is returned. The source's setting list, lunch time, overtime and
        ''' permission parts are read without a Nothing check.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The timer list is always replaced, never merged: an empty source list yields a
                ' fresh empty V70 collection and a non-empty one yields a new collection from
                ' ConvertList, so any entries dest already held are dropped.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current lunch-time object is passed in so that
                ' ConvertLunchTime overwrites it in place, or creates one when it is Nothing; the
                ' assignment stores whichever instance comes back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the fax and PC print permissions are carried over, and they are written
                ' into the permission object dest already holds rather than into a new one.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V70 collection with one entry per source entry in the same order, so index
        ''' 3 of the result is the converted index 3 of the source; an empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCnt As Integer = 0

            Dim oReturnList As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For intCnt = 0 To sourceList.Count - 1 Step 1
                ' Each entry is a new object, so the result shares no setting objects with the
                ' source. The week, the enable flag and both on and off times (enable, GMT
                ' direction, hour, minute) are copied unchanged.
                Dim addValue As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With addValue
                    .IsEnable = sourceList(intCnt).IsEnable
                    .Week = sourceList(intCnt).Week
                    With .OnTime
                        .Enable = sourceList(intCnt).OnTime.Enable
                        .GmtDirection = sourceList(intCnt).OnTime.GmtDirection
                        .Hour = sourceList(intCnt).OnTime.Hour
                        .Minute = sourceList(intCnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intCnt).OffTime.Enable
                        .GmtDirection = sourceList(intCnt).OffTime.GmtDirection
                        .Hour = sourceList(intCnt).OffTime.Hour
                        .Minute = sourceList(intCnt).OffTime.Minute
                    End With
                End With

                oReturnList.Add(addValue)

            Next


            Return oReturnList
        End Function

        ''' <summary>
        ''' Follows the same fill-or-create rule as ConvertItem, copying the enable flag and both
        ''' times unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Follows the same fill-or-create rule; the password and its enable flag are copied as
        ''' given, with no transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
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
#End Region
