' Converts network IP-filtering settings and weekly-timer settings from the v3 data objects to
' v521 ones. Each ConvertItem fills a given destination or creates one when it is Nothing. It then
' passes repeated elements to ConvertList and nested parts to helper functions in the same class.
' The two classes keep no fields, so every function works only on its arguments.
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V30toV521.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' ConvertItem() 
        ''' CAdminSetting.CIPFilteringのデータを変換します
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering) _
                                         As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                ' Admission ranges are appended to the destination's existing AddressRangeList, so
                ' a destination that already holds ranges keeps them. Each source range becomes a
                ' new v521 object through ConvertList, in source order. An empty source list adds
                ' nothing, and only IsEnable is copied.
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                    Next
                End With

                ' Rejection is converted the same way as Admission and independently of it, and
                ' its ranges are appended after any already present.
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
                    Next
                End With

            End With
            Return dest
        End Function


        ''' <summary>
        ''' ConvertList() 
        ''' FilteringAddressRangeデータを変換します
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                         As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            ' A new object is always built, so the converted range shares no instance with the
            ' source. Index, start address and end address are copied unchanged.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                '入力ＩＤ
                .Index = source.Index
                '開始ＩＰアドレス
                .StartAddress = source.StartAddress
                '終端ＩＰアドレス
                .EndAddress = source.EndAddress

            End With
            Return dest

        End Function

    End Class

    ''' <summary>
    ''' Converts weekly timer settings. Unlike IP filtering, the list of per-day settings is rebuilt
    ''' rather than appended to.
    ''' </summary>
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' The per-day list is replaced by a newly built collection, so any entries
                ' previously on dest are dropped. The lunch-time and over-time parts, by contrast,
                ' are filled into the destination's existing objects.
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                ' Passing .LunchTime ByRef lets ConvertLunchTime fill the existing object, or
                ' create one when it is Nothing. Assigning the return value back keeps the
                ' property pointing at that same object. OverTime on the next line works the same
                ' way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                     As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Each source setting becomes a new v521 setting in the same position. For example, a
            ' source with 3 entries gives a result with 3 entries, and an empty source gives an
            ' empty collection.
            Dim i As Integer = 0
            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim work As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            '曜日タイマー設定
            For i = 0 To sourceList.Count - 1
                work = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With work
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    ' OnTime and OffTime are filled inside the new setting without being created
                    ' here, so a newly constructed v521 setting must already contain them.
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute

                    End With

                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute

                    End With

                End With

                result.Add(work)

            Next
            Return result
        End Function

        ''' <summary>
        ''' Follows the same fill-or-create pattern as ConvertItem. It copies the enable flag and
        ''' the on and off times, including their GMT direction, into the destination's existing
        ''' OnTime and OffTime objects.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Fills or creates the over-time settings, copying the enable flag, the password and the
        ''' password-enable flag unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime()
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
