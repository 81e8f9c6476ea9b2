' Copies V52 IP-filtering settings into a V60 object. ConvertItem carries over the Admission and
' Rejection enable flags and hands each address range to ConvertList, which builds one V60 range
' from one V52 range.
Imports DRADEVIO.bt.psa.v4.DataConvertV60
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Service.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network

Namespace V52toV60.Admin
	Public Class CIPFiltering


		''' <summary>
		''' 反映関数
		''' </summary>
		''' <param name="source">反映元のReference</param>
		''' <param name="dest">反映先のReference</param>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering
			Dim index As Integer = 0

			' dest is ByRef, so an object created here also reaches the caller's variable, and the
			' returned object is that same instance.
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering()


			Dim d As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering = dest

			'========================================================

			With d.Admission
				.IsEnable = source.Admission.IsEnable
				' Converted ranges are appended to whatever AddressRangeList already holds, and
				' nothing is cleared. A dest that already has ranges therefore keeps them,
				' followed by the source ranges in source order.
				For index = 0 To source.Admission.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
				Next index
			End With

			With d.Rejection
				.IsEnable = source.Rejection.IsEnable
				For index = 0 To source.Rejection.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
				Next index
			End With


			'========================================================

			Return dest
		End Function


		''' <summary>
		''' Takes a single range, not a list, and copies its Index, StartAddress and EndAddress into
		''' a new V60 range.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
			Dim destItem As New CFilteringAddressRange
			With destItem
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return destItem
		End Function

	End Class
End Namespace
