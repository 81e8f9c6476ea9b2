' Converts the V65 weekly timer admin setting into its V69 form by copying fields one by one.
' ConvertItem is the entry point: it fills the caller's dest, creating it when dest is Nothing,
' and hands nested parts to three helpers. ConvertList builds the per-entry schedule list, and
' ConvertLunchTime and ConvertOverTime fill the lunch and overtime blocks. The lunch and overtime
' helpers use the same fill-or-create pattern as ConvertItem, while ConvertList builds a new
' collection on every call. Source and its nested objects are read without null checks, so they
' must all be set.
Namespace V65toV69.Admin
    Public Class CWeeklyTimer

#Region " Public Function "
        ''' <summary>
        ''' Because dest is ByRef, a dest of Nothing is replaced by a new V69 object that the
        ''' caller's variable and the return value both point to. An existing dest is updated in
        ''' place and returned, and its members not set here keep their earlier values.
        ''' </summary>
        Public Shared Function ConvertItem _
    (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As _
DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim _dataObjectCW As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' Convert CWeeklyTimer

            _dataObjectCW = dest


            With _dataObjectCW
                .IsEnable = source.IsEnable
                ' An empty source list gets a new empty V69 collection. ConvertList would give the
                ' same result, since its loop from 0 to -1 runs no times. Either way the dest list
                ' is replaced, not merged.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = _
                        New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' dest's current LunchTime is passed ByRef, and VB copies a ByRef property
                ' argument back after the call. The returned object is also assigned, so a missing
                ' LunchTime is created and an existing one is filled in place.
                .LunchTime = ConvertLunchTime(source.LunchTime, _dataObjectCW.LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, _dataObjectCW.OverTime)

                ' Permission
                With .Permission
                    ' Only FaxPrint and PcPrint are carried into dest's existing Permission
                    ' object.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            ' Clears only the local alias; dest still holds the converted object.
            _dataObjectCW = Nothing

            Return dest
        End Function

#End Region

#Region "Private Function"

        ' Convert CWeeklyTimerSettingList
        Public Shared Function ConvertList _
    (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As _
DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim _dataObjectWTS As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            Dim i As Integer = 0

            ' A new collection is built on every call, so the result never holds entries from an
            ' earlier dest list.
            Dim _dataObjectList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Each source entry gives one new V69 setting, added in the same order. For example,
            ' source entries at indexes 0, 1 and 2 give three entries at the same positions.
            For i = 0 To sourceList.Count - 1
                _dataObjectWTS = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With _dataObjectWTS
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' These With blocks write into the new setting's own OnTime and OffTime, so
                    ' its constructor must supply non-null sub-objects.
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

                _dataObjectList.Add(_dataObjectWTS)

            Next

            Return _dataObjectList

        End Function

        ''' <summary>
        ''' Uses the same fill-or-create pattern as ConvertItem. The enable flag and the GMT
        ''' direction, hour and minute of both times are copied as they stand, with no range checks.
        ''' </summary>
        Public Shared Function ConvertLunchTime _
   (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As _
DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim _dataObjectLT As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            _dataObjectLT = dest

            With _dataObjectLT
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

            _dataObjectLT = Nothing

            Return dest

        End Function

        ''' <summary>
        ''' Fills or creates dest and copies the enable flag, the password and the password-enable
        ''' flag; the password is carried over unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime _
  (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime, _
  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As _
DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim _dataObjectOT As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            _dataObjectOT = dest

            With _dataObjectOT
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            _dataObjectOT = Nothing

            Return dest

        End Function

#End Region
    End Class
End Namespace
