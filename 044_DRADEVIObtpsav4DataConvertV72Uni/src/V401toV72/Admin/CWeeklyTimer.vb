Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V401toV72.Common
Imports O401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports O72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports O72Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V401toV72.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Convert V401 CWeeklyTimer object to V72 object.
    ''' </summary>
    ''' <param name="source">V401 source.</param>
    ''' <param name="dest">V72 destination. Can be Nothing.</param>
    ''' <returns>Converted destination.</returns>
    ''' <remarks>
    ''' Destination object may not be created. Please refer demand for detail.
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As O401.CWeeklyTimer, _
                                          ByRef dest As O72.CWeeklyTimer) As O72.CWeeklyTimer

        ' dest is ByRef, so a newly created object also reaches the caller's variable. source is
        ' read without a Nothing check and must be set.
        If dest Is Nothing Then
            dest = New O72.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable

            ' An empty source list yields a new empty collection that replaces whatever list dest
            ' held. ConvertList would give the same result, since its loop does not run.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New O72.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The existing sub-objects are handed over so they are filled in place. When one is
            ' Nothing, the helper creates it and the property is set to the new object.
            .LunchTime = ConvertLunchTime(source.LunchTime, dest.LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, dest.OverTime)
            ' Only the fax-print and PC-print permissions are carried over.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Convert V401 Collection CWeeklyTimerSetting object to V72 object.
    ''' </summary>
    ''' <param name="sourceList">V401 source.</param>
    ''' <returns>Converted destination.</returns>
    ''' <remarks>
    ''' Destination object may not be created. Please refer demand for detail.
    ''' </remarks>
    Public Shared Function ConvertList(ByVal sourceList As O401.Parameter.CWeeklyTimerSettingCollection) _
                                        As O72.Parameter.CWeeklyTimerSettingCollection

        ' Always returns a new collection with one item per source entry, in source order. An
        ' empty source gives an empty collection.
        Dim dest As New O72.Parameter.CWeeklyTimerSettingCollection
        Dim actionNoIndex As Integer = 0
        For actionNoIndex = 0 To sourceList.Count - 1

            Dim listItem As New O72.Parameter.CWeeklyTimerSetting
            listItem.IsEnable = sourceList(actionNoIndex).IsEnable
            listItem.Week = sourceList(actionNoIndex).Week

            With listItem
                Dim onTime As O72Common.CCommonTimeAccessValue = .OnTime

                ' Each time value is copied as its four parts (enable flag, GMT direction, hour
                ' and minute) with no range check or conversion.
                onTime.Enable = sourceList(actionNoIndex).OnTime.Enable
                onTime.GmtDirection = sourceList(actionNoIndex).OnTime.GmtDirection
                onTime.Hour = sourceList(actionNoIndex).OnTime.Hour
                onTime.Minute = sourceList(actionNoIndex).OnTime.Minute

                Dim offTime As O72Common.CCommonTimeAccessValue = .OffTime
                offTime.Enable = sourceList(actionNoIndex).OffTime.Enable
                offTime.GmtDirection = sourceList(actionNoIndex).OffTime.GmtDirection
                offTime.Hour = sourceList(actionNoIndex).OffTime.Hour
                offTime.Minute = sourceList(actionNoIndex).OffTime.Minute
            End With


            dest.Add(listItem)
        Next

        Return dest

    End Function

    ''' <summary>
    ''' Convert V401 Lunch Time object to V72 object.
    ''' </summary>
    ''' <param name="source">V401 source.</param>
    ''' <param name="dest">V72 destination. Can be Nothing.</param>
    ''' <returns>Converted destination.</returns>
    ''' <remarks>
    ''' Destination object may not be created. Please refer demand for detail.
    ''' </remarks>
    Public Shared Function ConvertLunchTime(ByVal source As O401.Parameter.CLunchTime, _
                                             ByRef dest As O72.Parameter.CLunchTime) As O72.Parameter.CLunchTime

        ' dest is ByRef, so a new object created here also replaces the caller's Nothing.
        If dest Is Nothing Then
            dest = New O72.Parameter.CLunchTime()
        End If

        With dest
            .IsEnable = source.IsEnable

            Dim pDest As O72Common.CCommonTimeAccessValue = .OnTime
            pDest.Enable = source.OnTime.Enable
            pDest.GmtDirection = source.OnTime.GmtDirection
            pDest.Hour = source.OnTime.Hour
            pDest.Minute = source.OnTime.Minute

            Dim pDest2 As O72Common.CCommonTimeAccessValue = .OffTime
            pDest2.Enable = source.OffTime.Enable
            pDest2.GmtDirection = source.OffTime.GmtDirection
            pDest2.Hour = source.OffTime.Hour
            pDest2.Minute = source.OffTime.Minute
        End With

        Return dest

    End Function


    ''' <summary>
    ''' Convert V401 Over Time object to V72 object.
    ''' </summary>
    ''' <param name="source">V401 source.</param>
    ''' <param name="dest">V72 destination. Can be Nothing.</param>
    ''' <returns>Converted destination.</returns>
    ''' <remarks>
    ''' Destination object may not be created. Please refer demand for detail.
    ''' </remarks>
    Public Shared Function ConvertOverTime(ByVal source As O401.Parameter.COverTime, _
                                             ByRef dest As O72.Parameter.COverTime) As O72.Parameter.COverTime

        If dest Is Nothing Then
            dest = New O72.Parameter.COverTime()
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied unchanged, whether or not IsPasswordEnable is set.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

End Class
End Namespace
