' Copies administrator IP filtering settings and weekly timer settings from v3.0 data objects into
' v5.3 data objects, property by property. Each ConvertItem takes a source and a ByRef
' destination. It creates the destination when it is Nothing, fills it, and returns that same
' instance, so the caller's variable and the return value end up as one object. ConvertItem hands
' nested parts to the shared helpers in its own class. Values pass through unchanged, with no
' range checks or remapping.
Imports NV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports NPV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports NV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports NPV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace V30toV53.Admin
    ''' <summary>
    ''' Shared methods only, so no state is kept between calls; the Network aliases above fix v3.0
    ''' as the input side and v5.3 as the output side.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        '''    <para>Convert Serialzable Class</para>
        ''' </summary>
        ''' <param name="source">Original instance of CIPFiltering</param>
        ''' <param name="dest">Target instance of CIPFiltering</param>
        ''' <returns>If about this information, null set.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As NV30.CIPFiltering,
                                           ByRef dest As NV53.CIPFiltering) As NV53.CIPFiltering

            ' One counter serves both loops; each For restarts it at 0, so nothing carries over
            ' from the admission pass into the rejection pass.
            Dim idx As Integer = 0

            If (dest Is Nothing) Then dest = New NV53.CIPFiltering

            With dest
                ' Members of the existing dest.Admission are written directly, so that object must
                ' already be set on dest.
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Converted ranges are appended after whatever dest already holds, and nothing
                    ' is cleared first, so a dest with 1 range and a source with 2 ends with 3. An
                    ' empty source list gives 0 To -1, and the body never runs.
                    For idx = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(idx)))
                    Next idx
                End With

                ' Rejection is handled like admission, using its own list; each list keeps its
                ' source order.
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For idx = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(idx)))
                    Next idx
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        '''    <para>Convert Serialzable Class</para>
        ''' </summary>
        ''' <param name="source">Original instance of CFilteringAddressRange</param>
        ''' <returns>Target instance of CFilteringAddressRange</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As NPV30.CFilteringAddressRange) As NPV53.CFilteringAddressRange
            ' A fresh v5.3 range is built on every call, so the result shares no object with the
            ' source.
            Dim dest As New NPV53.CFilteringAddressRange

            With dest
                ' Index is copied rather than recomputed from list position, so the source
                ' numbering stays even when ranges land after existing entries.
                .Index = source.Index
                ' Addresses pass through as given; nothing checks that the start precedes the end.
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return dest
        End Function

    End Class


End Namespace
Namespace V30toV53.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        '''    <para>Convert Serialzable Class</para>
        ''' </summary>
        ''' <param name="source">Original instance of CWeeklyTimer</param>
        ''' <param name="dest">Target instance of CWeeklyTimer</param>
        ''' <returns>If about this information, null set.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The settings list is replaced, not appended to. Either branch assigns a new
                ' collection, so any entries dest held before are dropped. An empty source still
                ' yields an empty collection rather than Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = (New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection())
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current dest.LunchTime goes in as the ByRef target, so an existing object is
                ' refilled in place. When it is Nothing, ConvertLunchTime creates one and the
                ' returned object is stored back. OverTime on the next line follows the same
                ' pattern.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written member by member, so dest.Permission must already exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        '''    <para>Convert Serialzable Class</para>
        ''' </summary>
        ''' <param name="sourceList">Original instance of List(Of CWeeklyTimerSetting)</param>
        ''' <returns>Target instance of List(Of CWeeklyTimerSetting)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Each call returns a new collection holding one new setting per source entry, in
            ' source order; 3 source entries give 3 results at the same positions.
            Dim idx As Integer = 0
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            destList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim insData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For idx = 0 To sourceList.Count - 1
                insData = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With insData
                    .IsEnable = sourceList(idx).IsEnable
                    .Week = sourceList(idx).Week
                    With .OnTime
                        .Enable = sourceList(idx).OnTime.Enable
                        .GmtDirection = sourceList(idx).OnTime.GmtDirection
                        ' Hour and Minute, here and in OffTime, are copied without range checks,
                        ' so whatever the source holds, such as 25 or 70, appears unchanged in the
                        ' result.
                        .Hour = sourceList(idx).OnTime.Hour
                        .Minute = sourceList(idx).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(idx).OffTime.Enable
                        .GmtDirection = sourceList(idx).OffTime.GmtDirection
                        .Hour = sourceList(idx).OffTime.Hour
                        .Minute = sourceList(idx).OffTime.Minute
                    End With
                End With

                destList.Add(insData)
            Next idx
            Return destList
        End Function

        ''' <summary>
        '''    <para>Convert Serialzable Class</para>
        ''' </summary>
        ''' <param name="source">Original instance of CLunchTime</param>
        ''' <returns>Target instance of CLunchTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' A new lunch-time object is made only when the caller passes Nothing; otherwise the
            ' given object is overwritten field by field.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' OnTime and OffTime of dest are written in place, so both must be non-null on the
                ' object passed in.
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
        '''    <para>Convert Serialzable Class</para>
        ''' </summary>
        ''' <param name="source">Original instance of COverTime</param>
        ''' <returns>Target instance of COverTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password string and its enable flag are carried across verbatim, with no
                ' transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

     End Class
 End Namespace
