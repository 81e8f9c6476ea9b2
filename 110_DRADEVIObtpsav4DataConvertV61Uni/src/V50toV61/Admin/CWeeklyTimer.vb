' Converts a V50 weekly timer admin setting into its V61 form by copying it field by field.
' ConvertItem is the entry point. It hands the per-day list to ConvertList and the lunch and
' overtime parts to ConvertLunchTime and ConvertOverTime, then copies the print permissions. The
' ByRef helpers fill an existing destination in place and create a new one only when dest is
' Nothing.
Imports ConvObjCommonV6 = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V50toV61.Common
Imports DevObjCommonV6 = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DevObjV6 = DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent
Imports DevObjV6Parameter = DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports DevObjV5 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DevObjV5Parameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace V50toV61.Admin
    Public Class CWeeklyTimer


#Region "Export"

        ''' <summary>
        ''' Export convert process
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DevObjV5.CWeeklyTimer, ByRef dest As DevObjV6.CWeeklyTimer) As DevObjV6.CWeeklyTimer

            'check destination is null or not
            If dest Is Nothing Then
                ' A Nothing dest is replaced by a new V61 timer. Because dest is ByRef, the
                ' caller's variable also receives it, and the same object is returned.
                dest = New DevObjV6.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The list is replaced, never merged. An empty source gives a fresh empty
                ' collection; otherwise ConvertList builds one entry per source entry, in the same
                ' order. source.WeeklyTimerSettingList must not be Nothing, because Count is read.
                .WeeklyTimerSettingList = If(source.WeeklyTimerSettingList.Count = 0, _
                                             New DevObjV6Parameter.CWeeklyTimerSettingCollection, _
                                             ConvertList(source.WeeklyTimerSettingList))
                ' The existing LunchTime is passed as dest, so it is filled in place when present.
                ' Any newly created object comes back through the result, and the assignment
                ' stores it either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest.Permission must already hold an object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DevObjV5Parameter.CWeeklyTimerSettingCollection) As DevObjV6Parameter.CWeeklyTimerSettingCollection
            Dim intLoopCount As Integer = 0
            Dim destinationList As New DevObjV6Parameter.CWeeklyTimerSettingCollection
            Dim destination As DevObjV6Parameter.CWeeklyTimerSetting
            ' For example, a three-entry source yields three new settings at indexes 0 to 2. An
            ' empty source skips the loop and returns an empty collection.
            For intLoopCount = 0 To sourceList.Count - 1
                ' create new object
                destination = New DevObjV6Parameter.CWeeklyTimerSetting

                With destination
                    .IsEnable = sourceList(intLoopCount).IsEnable
                    .Week = sourceList(intLoopCount).Week

                    ' Times are written into the OnTime and OffTime objects the new setting
                    ' already holds; this method does not create them.
                    With .OnTime
                        .Enable = sourceList(intLoopCount).OnTime.Enable
                        .GmtDirection = sourceList(intLoopCount).OnTime.GmtDirection
                        .Hour = sourceList(intLoopCount).OnTime.Hour
                        .Minute = sourceList(intLoopCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intLoopCount).OffTime.Enable
                        .GmtDirection = sourceList(intLoopCount).OffTime.GmtDirection
                        .Hour = sourceList(intLoopCount).OffTime.Hour
                        .Minute = sourceList(intLoopCount).OffTime.Minute
                    End With
                End With

                ' add to list
                destinationList.Add(destination)
            Next
            Return destinationList
        End Function

#Region "Lunch Time"
        ''' <summary>
        ''' Export convert process
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DevObjV5Parameter.CLunchTime, ByRef dest As DevObjV6Parameter.CLunchTime) As DevObjV6Parameter.CLunchTime
            'check destination is null or not
            If dest Is Nothing Then
                dest = New DevObjV6Parameter.CLunchTime
            End If

            ' dest.OnTime and dest.OffTime are written into, not created, so they must already
            ' exist.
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

#Region "Over Time"
        ''' <summary>
        ''' Export convert proces
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DevObjV5Parameter.COverTime, ByRef dest As DevObjV6Parameter.COverTime) As DevObjV6Parameter.COverTime
            'check destination is null or not
            If dest Is Nothing Then
                dest = New DevObjV6Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
#End Region

#End Region

    End Class
End Namespace
