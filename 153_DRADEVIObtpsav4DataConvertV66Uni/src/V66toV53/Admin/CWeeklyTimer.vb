' Converts a V66 weekly-timer admin setting into the V53 shape by copying it field by field.
' ConvertItem is the entry point. It fills a V53 object supplied by the caller, or creates one,
' and copies the enable and permission flags itself. It then hands the schedule list to
' ConvertList and the lunch and overtime parts to ConvertLunchTime and ConvertOverTime. Every
' method is shared and works only on its arguments, so no state is kept between calls.
Imports _V53Permanent = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports _V53CommonParam = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports _V53EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports _V66Permanent = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports _V66CommonParam = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports _V66EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine

Namespace V66toV53.Admin
    Public Class CWeeklyTimer

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' V66→V53
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As _V66Permanent.CWeeklyTimer, ByRef dest As _V53Permanent.CWeeklyTimer) As _V53Permanent.CWeeklyTimer
            ' dest is ByRef, so when the caller passes Nothing, the caller's own variable also
            ' ends up pointing at the new object, which is returned as well. A supplied object is
            ' updated in place, and any of its fields not set below keep their values.
            If dest Is Nothing Then
                dest = New _V53Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list gets a fresh empty V53 collection; ConvertList would give
                ' the same result. Both branches therefore leave the destination list with as many
                ' entries as the source, in the same order. The previous destination list is
                ' replaced, never merged.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New _V53CommonParam.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If


                ' The destination's current lunch and overtime objects are passed in so they are
                ' filled in place. The helpers build new ones only when these are Nothing, and the
                ' result is assigned back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into the object dest already holds rather than into a new
                ' one, so dest.Permission must already exist here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            ConvertItem = dest
        End Function

        ''' <summary>
        ''' Builds a new V53 collection from scratch, with one new setting per source entry, index 0
        ''' to Count-1. For example, a source list of three yields three entries in the same order.
        ''' Week and both time points are copied unchanged, with no range check on Hour or Minute.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As _V66CommonParam.CWeeklyTimerSettingCollection) As _V53CommonParam.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim myList As New _V53CommonParam.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                Dim temp As New _V53CommonParam.CWeeklyTimerSetting
                With temp
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' The on and off time objects are the ones the new setting already holds; only
                    ' their four fields are set.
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
                myList.Add(temp)
            Next
            Return myList
        End Function

        ''' <summary>
        ''' Copies the enable flag and both time points of the lunch break. A supplied dest is
        ''' updated in place and also returned; Nothing is replaced by a new object.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As _V66CommonParam.CLunchTime, ByRef dest As _V53CommonParam.CLunchTime) As _V53CommonParam.CLunchTime

            If dest Is Nothing Then
                dest = New _V53CommonParam.CLunchTime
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
        ''' Copies the overtime flag, the password and the password-enable flag as they are. dest is
        ''' reused or created in the same way as in ConvertLunchTime.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As _V66CommonParam.COverTime, ByRef dest As _V53CommonParam.COverTime) As _V53CommonParam.COverTime

            If dest Is Nothing Then
                dest = New _V53CommonParam.COverTime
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
