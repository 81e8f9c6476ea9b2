' Converts a V40 weekly timer admin setting into its V53 form: the enable flag, the list of
' per-day on and off times, lunch time, overtime and print permissions. ConvertItem fills the
' given or newly created destination and hands each part to a helper. ConvertList builds a new
' setting collection. ConvertLunchTime and ConvertOverTime update the destination's existing
' sub-object in place and create one only when it is Nothing. Unlike the lunch time and overtime
' objects, the setting list is always replaced rather than merged.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV40

Imports DRADEVIO.bt.psa.v4.DataObjectV53

Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V40toV53.Common

Namespace V40toV53.Admin

    ''' -------------------------------------------------------------
    ''' <summary>
    '''   CWeeklyTimer Class Control
    ''' </summary>
    ''' -------------------------------------------------------------
    Public Class CWeeklyTimer


        '------------------------------------------------------------
        '   ConvertItem
        '------------------------------------------------------------
#Region "CWeeklyTimer"
        ''' -------------------------------------------------------------
        ''' <summary>
        '''     Convert Item
        ''' </summary>
        ''' <returns>CWeeklyTimer</returns>
        ''' -------------------------------------------------------------
        Public Shared Function ConvertItem( _
             ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer _
            , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer _
            ) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a newly created timer is also written back to the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Either branch assigns a brand-new collection, so any entries the destination
                ' list held before are dropped. An empty source produces an empty V53 collection
                ' in both cases.
                If source.WeeklyTimerSettingList.Count() = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed in to be filled in place. The
                ' return value is stored back into the property, so a property that was Nothing
                ' ends up holding the object the helper created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only FaxPrint and PcPrint are copied into the destination's existing Permission
                ' object; its other members keep their prior values.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V53 collection with one new setting per source entry, in source order. The
        ''' function name serves as the result variable, and an empty source yields an empty
        ''' collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                               ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim LC_I As Integer = 0

            ConvertList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For LC_I = 0 To source.Count - 1

                ' A separate object is created on each pass, so each list item is independent of
                ' the others and of the source items.
                Dim d As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With d
                    .IsEnable = source.Item(LC_I).IsEnable
                    .Week = source.Item(LC_I).Week

                    ' Enable, GmtDirection, Hour and Minute are copied verbatim; no range check or
                    ' time-zone shift is applied, so a source time of 8:30 stays 8:30.
                    With .OnTime
                        .Enable = source.Item(LC_I).OnTime.Enable
                        .GmtDirection = source.Item(LC_I).OnTime.GmtDirection
                        .Hour = source.Item(LC_I).OnTime.Hour
                        .Minute = source.Item(LC_I).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(LC_I).OffTime.Enable
                        .GmtDirection = source.Item(LC_I).OffTime.GmtDirection
                        .Hour = source.Item(LC_I).OffTime.Hour
                        .Minute = source.Item(LC_I).OffTime.Minute
                    End With
                End With

                ConvertList.Add(d)
            Next
        End Function

        ''' <summary>
        ''' Follows the same ByRef pattern as ConvertItem. It creates a CLunchTime only when dest is
        ''' Nothing, then overwrites the enable flag and both on and off times field by field.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Creates a COverTime only when dest is Nothing, then copies both enable flags and the
        ''' password value unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime()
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
