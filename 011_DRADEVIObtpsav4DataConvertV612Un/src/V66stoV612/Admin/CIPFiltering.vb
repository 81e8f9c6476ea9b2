' Converts V66s IP filtering settings into the V612 form, handling the admission and the rejection
' rules separately. ConvertItem copies each rule's enable flag and converts its address ranges one
' at a time with ConvertList. ConvertList builds a new range that holds the same index, start
' address and end address.
#Region " CIPFiltering "

Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V66stoV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter

Namespace V66stoV612.Admin
	''' <summary>
	''' コピーマシン用IPフィルタリング機能の変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CIPFiltering
		''' <summary>
		''' IPフィルタリング変換関数
		''' </summary>
		''' <param name="source">変換元IPフィルタリング情報</param>
		''' <param name="dest">変換後IPフィルタリング情報</param>
		''' <returns>変換後IPフィルタリング情報</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering
			Dim lngCount As Integer = 0
			' Only dest itself is created here, so Admission and Rejection and their range lists
			' must already exist on it. When dest is supplied, ranges are appended to its existing
			' lists instead of replacing them, so any earlier ranges stay in place.
			If dest Is Nothing Then
				dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
			End If
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' An empty source list gives zero iterations, and converted ranges keep their
					' source order.
					For lngCount = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(lngCount)))
					Next
				End With
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For lngCount = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(lngCount)))
					Next
				End With
			End With
			Return dest
		End Function
		''' <summary>
		''' フィルタリングアドレス範囲変換関数
		''' </summary>
		''' <param name="sourceList">変換元アドレス範囲情報</param>
		''' <returns>変換後アドレス範囲情報</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV66s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
			Dim returnList As New CFilteringAddressRange
			With returnList
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return returnList
		End Function
	End Class

End Namespace
#End Region
