' Converts the V421 IP filtering settings, an admission side and a rejection side each holding an
' enable flag and a list of address ranges, into the V55 form. ConvertItem copies each side's flag
' and passes every range through ConvertList, which returns a new V55 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter
Namespace V421toV55.Admin
''' -----------------------------------------------------------------------------
''' Project	 : SETTING_COLLECTION
''' Class	 : DataConvertV55.UnityToUnity.V421toV55.Admin.CIPFiltering
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' CIPFilteringのデータコンバートをするクラス
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class CIPFiltering

#Region "Public Method"

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' データコレクションを変換する
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' <returns>変換後のデータ</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Network.CIPFiltering, _
									   ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As DataObjectV55.Device.AdminSetting.Network.CIPFiltering

		Dim i As Integer = 0

		' With Nothing, a new object is created and also handed back through the ByRef parameter.
		If dest Is Nothing Then
			dest = New DataObjectV55.Device.AdminSetting.Network.CIPFiltering
		End If

		With dest
			'='Admission / Rejection'
			With .Admission
				.IsEnable = source.Admission.IsEnable
				' Ranges are appended after whatever the destination list already holds, in source
				' order: a dest with 2 admission ranges and a source with 3 ends with 5. An empty
				' source list runs no iterations.
				For i = 0 To source.Admission.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
				Next i
			End With
			With .Rejection
				.IsEnable = source.Rejection.IsEnable
				For i = 0 To source.Rejection.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
				Next i
			End With
		End With

		Return dest
	End Function


	Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
		' Builds a new V55 range on each call and copies only Index, StartAddress and EndAddress,
		' so source and destination never share a range object.
		Dim destItem As New DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


		With destItem
			.Index = sourceList.Index
			.StartAddress = sourceList.StartAddress
			.EndAddress = sourceList.EndAddress
		End With

		Return destItem
	End Function

#End Region

End Class
End Namespace
