' Converts v5.0 IP filtering settings into v5.5 form. ConvertItem copies the enable flag of the
' admission and rejection rules and appends each of their address ranges after converting it with
' ConvertList. ConvertList copies a range's index, start address and end address into a new v5.5
' object.
Imports DRADEVIO.BizCore.v1.Data

Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V50toV55.Common

Namespace V50toV55.Admin
	' ********************************************************************************
	'  Class Name			: CIPFiltering.vb
	'  Outline				: CIPFiltering.vb class implementation
	'  Date creation		: 2010/05/21
	'  Last modification	:  
	'  Remarks				:  
	' ********************************************************************************
	Public Class CIPFiltering

		''' <summary>
		''' 単体コピー処理
		''' </summary>
		''' <param name="source">変換元単体オブジェクト（v5.0形式）</param>
		''' <param name="dest">変換先単体オブジェクト（v5.5形式）</param>
		''' <returns>変換先単体オブジェクト参照（v5.5形式）</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As V50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V55.Device.AdminSetting.Network.CIPFiltering) As V55.Device.AdminSetting.Network.CIPFiltering

			' 変数宣言
			Dim _intIndex As Integer = 0

			' 変換オブジェクトの準備
			If dest Is Nothing Then
				' Passing Nothing makes a new setting. Otherwise the given setting is filled in
				' and returned.
				dest = New V55.Device.AdminSetting.Network.CIPFiltering()
			End If

			' Copy
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					For _intIndex = 0 To source.Admission.AddressRangeList.Count() - 1
						' Ranges are appended with Add, so any ranges already in dest stay ahead
						' of the copied ones, and an empty source list adds nothing.
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(_intIndex)))
					Next
				End With
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For _intIndex = 0 To source.Rejection.AddressRangeList.Count() - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(_intIndex)))
					Next
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Builds a new v5.5 range from one v5.0 range on each call, so the result never shares an
		''' object with the source.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As V50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' 変換オブジェクトの準備
			Dim destList As New V55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
			' Copy
			With destList
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return destList
		End Function

	End Class
End Namespace
