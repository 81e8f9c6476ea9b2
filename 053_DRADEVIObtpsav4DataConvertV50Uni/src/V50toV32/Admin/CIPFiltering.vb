' Converts V50 IP filtering settings into V32 ones. ConvertItem copies the enable flag of the
' Admission and Rejection parts and passes each of their address ranges through ConvertList, which
' builds one new V32 range from one V50 range.
Namespace V50toV32.Admin
	Public Class CIPFiltering

		''' <summary>
		''' IPFilteringの情報を持つ項目を1件変換してデータを作る
		''' </summary>
		''' <param name="source">  変換元 </param>
		''' <param name="dest">    変換先(無い場合Nothing指定) </param>
		''' <returns>変換先</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
			Dim iCnt As Integer = 0
			' Passing Nothing creates a new target, which the ByRef parameter also hands back to
			' the caller's variable.
			If (dest Is Nothing) Then
				dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering()
			End If

			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable

					' Ranges are appended to whatever the destination list already holds, since
					' nothing is cleared first. An empty source list runs no iterations (0 To -1).
					For iCnt = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(iCnt)))
					Next

				End With

				With .Rejection
					.IsEnable = source.Rejection.IsEnable

					For iCnt = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(iCnt)))
					Next

				End With

			End With

			'変換した値を返す
			ConvertItem = dest

		End Function

		''' <summary>
		''' ConvertList
		''' </summary>
		''' <param name="sourceList">変換元</param>
		''' <returns>ConvertList<^>^</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' Index, StartAddress and EndAddress are copied unchanged into an object created fresh
			' on each call.
			Dim item As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With item
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress

			End With

			ConvertList = item

		End Function


	End Class
End Namespace
