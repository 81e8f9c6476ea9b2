' Copies a V50 weekly timer setting into the V54 object model, field by field, with every value
' carried across unchanged. ConvertItem is the entry point. It fills the top-level timer itself
' and hands the schedule list, lunch time and overtime parts to ConvertList, ConvertLunchTime and
' ConvertOverTime, each of which builds or fills its own V54 part. No state is shared between
' calls: each method reads only its source argument and writes only its destination.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace V50toV54.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' 現行Dataセットから内部Dataセットへ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer,
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The caller may pass an existing V54 timer to be filled in place, or Nothing. With
            ' Nothing, a new timer is made, and because dest is ByRef the caller's variable also
            ' receives it. Either way the same object is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Members of source are read without null checks, so source, its list and its
                ' LunchTime, OverTime and Permission parts must all be set. An empty list yields a
                ' fresh empty V54 collection. A non-empty one is rebuilt item by item: two entries
                ' give a two-item collection in the same order.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current lunch and overtime objects are passed in so they are
                ' filled in place when present. Only a missing one is replaced by a new object,
                ' and the returned object is stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into the object dest already holds and none is created
                ' here, so dest must already carry a Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest

        End Function

        ''' <summary>
        ''' 現行Dataセットから内部Dataセットへ変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim Dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dstItem As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' A brand-new V54 collection is built rather than an existing one being filled. Index
            ' i walks 0 to Count-1, so output order matches input order, and an empty source
            ' returns an empty collection.
            For i = 0 To sourceList.Count - 1
                ' A new setting is made per entry, so source and destination items share no
                ' object. OnTime and OffTime are filled in the sub-objects the new setting
                ' exposes; none is created here.
                dstItem = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dstItem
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
                Dest.Add(dstItem)
            Next
            Return Dest

        End Function

        ''' <summary>
        ''' 現行Dataセットから内部Dataセットへ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This follows the same fill-or-create contract as ConvertItem. An existing LunchTime
            ' is overwritten in place; otherwise a new one is made and handed back through both
            ' dest and the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable

                ' On and off times are copied as raw enable, GMT-direction, hour and minute
                ' values, with no time arithmetic or range check.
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
        ''' 現行Dataセットから内部Dataセットへ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime,
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime

            ' This uses the same fill-or-create contract as ConvertLunchTime.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied exactly as held in the V50 object, with no
                ' transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest

        End Function

    End Class
End Namespace
