' Converts the V32 IP-filtering and weekly-timer administrator settings into V53 objects of the
' same shape. On the filtering side, ConvertItem copies the admission and rejection switches and
' runs every address range through ConvertList. On the timer side, ConvertItem builds a new
' schedule list with ConvertList and passes the lunch-time and overtime blocks to ConvertLunchTime
' and ConvertOverTime. Every item converter receives dest ByRef, creates it when it is Nothing,
' fills it and returns it, so it can update an existing object or supply a new one.
#Region "using"
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
#End Region

Namespace V32toV53.Admin

	Public Class CIPFiltering

		''' <summary>
		''' 要素の変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem( _
			ByVal source As V3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
			ByRef dest As V4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As V4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

			Dim countIndex As Integer = 0

			' Since dest is ByRef, the caller's own variable ends up referring to this new object
			' as well.
			If dest Is Nothing Then
				dest = New V4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
			End If

			' Admission, Rejection and each AddressRangeList are modified where they are, so dest
			' must already contain them.
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable

					' Source ranges are added after those dest already contains. For instance, 2
					' existing plus 2 converted gives 4. No source ranges means no change.
					For countIndex = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(countIndex)))
					Next
				End With
				With .Rejection
					.IsEnable = source.Rejection.IsEnable

					For countIndex = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(countIndex)))
					Next
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' 要素の変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As V3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' One range is converted per call into a brand-new object, so the result shares no
			' range instance with the source.
			Dim returnValue As New V4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With returnValue
				.Index = source.Index
				.StartAddress = source.StartAddress
				.EndAddress = source.EndAddress
			End With

			Return returnValue
		End Function


	End Class

	Public Class CWeeklyTimer

		''' <summary>
		''' 要素の変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem( _
			ByVal source As V3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
			ByRef dest As V4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As V4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

			If dest Is Nothing Then dest = New V4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

			With dest
				.IsEnable = source.IsEnable

				' The schedule list on dest is replaced in both branches, not appended to as the
				' filter lists are, so its former entries are discarded. An empty source is given
				' a newly created empty collection.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New V4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
                ' dest's existing LunchTime and OverTime are passed so the helpers can update them
                ' in place. One that is Nothing is created by the helper and stored on dest by the
                ' assignment.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
				' Permission is written in place and must already be present on dest.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' 要素の変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			Dim countIndex As Integer = 0
			' Each call builds a new collection that keeps source order. Five source entries
			' produce five new entries, and an empty source produces an empty collection because
			' the loop runs from 0 to -1.
			Dim returnValue As New V4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			For countIndex = 0 To source.Count - 1
				Dim destItem As New V4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With destItem
					.IsEnable = source.Item(countIndex).IsEnable
					.Week = source.Item(countIndex).Week
					With .OnTime
						.Enable = source.Item(countIndex).OnTime.Enable
						.GmtDirection = source.Item(countIndex).OnTime.GmtDirection
						.Hour = source.Item(countIndex).OnTime.Hour
						.Minute = source.Item(countIndex).OnTime.Minute
					End With
					With .OffTime
						.Enable = source.Item(countIndex).OffTime.Enable
						.GmtDirection = source.Item(countIndex).OffTime.GmtDirection
						.Hour = source.Item(countIndex).OffTime.Hour
						.Minute = source.Item(countIndex).OffTime.Minute
					End With
				End With
				returnValue.Add(destItem)
			Next

			Return returnValue
		End Function


        Public Shared Function ConvertLunchTime( _
    ByVal source As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
    ByRef dest As V4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' An existing dest is kept as the same object; only its fields are replaced.
            If dest Is Nothing Then dest = New V4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

        Public Shared Function ConvertOverTime( _
ByVal source As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, _
ByRef dest As V4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As V4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New V4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class

End Namespace
