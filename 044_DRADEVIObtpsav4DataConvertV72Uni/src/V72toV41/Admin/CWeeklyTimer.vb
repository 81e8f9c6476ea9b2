Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV41.Common

Namespace V72toV41.Admin
''' <summary>
''' An class provide conversion 'Admin.Permanent.CWeeklyTimer' from V72 to V41.
''' </summary>
''' <remarks>
''' </remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' Conversion 'Admin.Permanent.CWeeklyTimer' from V72 to V41.
    ''' </summary>
    ''' <param name="source">The source object. Cannot be null.</param>
    ''' <param name="dest">The destination object. If null, dest will be initial as a new object, 
    ''' otherwise it will be used directly without create a instance.</param>
    ''' <returns> Return the converted item. </returns>
    ''' <remarks>Cannot throw any exception.</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer _
                                       , ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                        As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

        ' A caller-supplied dest is updated in place. Any V41 member not assigned below keeps its
        ' earlier value.
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Both branches assign a new collection, so whatever list dest held before is
            ' replaced, never merged. The source list must not be Nothing, because Count is read
            ' before anything else.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList _
                = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing LunchTime and OverTime objects are passed in for reuse. When one is
            ' Nothing, a new one is created and stored back through this assignment.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not created here, so dest.Permission must already exist. Only the two
            ' print flags are copied.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With


        Return dest
    End Function

    ''' <summary>
    ''' Conversion 'Admin.Permanent.CWeeklyTimer' from V72 to V41.
    ''' </summary>
    ''' <param name="sourceList">The source object list. Cannot be null.</param>
    ''' <returns> Return the converted list. </returns>
    ''' <remarks>Cannot throw any exception.</remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                       As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim outList As New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        ' Builds one V41 entry per source entry, in the same order. An empty source gives an empty
        ' list.
        For i = 0 To sourceList.Count - 1
            Dim objWeeklyTimerSetting As New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            objWeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
            ' Week, Hour, Minute and GmtDirection are copied unchanged, with no time-zone shift,
            ' so 7:30 stays 7:30.
            objWeeklyTimerSetting.Week = sourceList(i).Week
            With objWeeklyTimerSetting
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

            outList.Add(objWeeklyTimerSetting)

        Next
        Return outList
    End Function

    ''' <summary>
    ''' Conversion 'CLunchTime' from V72 to V41.
    ''' </summary>
    ''' <param name="source">The source object. Cannot be null.</param>
    ''' <param name="dest">The destination object. If null, dest will be initial as a new object, 
    ''' otherwise it will be used directly without create a instance.</param>
    ''' <returns> Return the converted item. </returns>
    ''' <remarks>Cannot throw any exception.</remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                             , ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                              As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

        With dest
            .IsEnable = source.IsEnable

            ' OnTime and OffTime are not created here and must already exist on dest.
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
    ''' Conversion 'COverTime' from V72 to V41.
    ''' </summary>
    ''' <param name="source">The source object. Cannot be null.</param>
    ''' <param name="dest">The destination object. If null, dest will be initial as a new object, 
    ''' otherwise it will be used directly without create a instance.</param>
    ''' <returns> Return the converted item. </returns>
    ''' <remarks>Cannot throw any exception.</remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime _
                                , ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

        If (dest Is Nothing) Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as stored, with no re-encoding.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
