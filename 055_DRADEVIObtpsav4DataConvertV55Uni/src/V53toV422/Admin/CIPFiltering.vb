' Converts IP filtering settings from V53 to V422 objects. ConvertItem copies the enable flag of
' both the admission and the rejection lists and passes each address range through ConvertList.
' ConvertList builds a new V422 range with the same index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV422.Common

Namespace V53toV422.Admin
Public Class CIPFiltering

#Region "[ConvertItem]"
	''' <summary>
	''' RibbonでOK. 
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns> 
	''' <remarks> 
	''' 差分がある場合、特殊処理を記入する
	''' Revition history 
	''' 	[07.10.05] 作成.
	'''  10.11.10 データケース対応.
	''' </remarks>
	Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV422.Device.AdminSetting.Network.CIPFiltering) As DataObjectV422.Device.AdminSetting.Network.CIPFiltering

		' 新規にインスタンス生成を行う
		If dest Is Nothing Then dest = New DataObjectV422.Device.AdminSetting.Network.CIPFiltering

		' A destination that is passed in is filled in place; one created for Nothing goes back to
		' the caller through ByRef.
		Dim ipFiltering As DataObjectV422.Device.AdminSetting.Network.CIPFiltering = CType(dest, DataObjectV422.Device.AdminSetting.Network.CIPFiltering)

		With ipFiltering
			'***********受信***************
			With .Admission
				.IsEnable = source.Admission.IsEnable
				' Ranges are appended rather than replacing the list, so a destination that
				' already holds ranges keeps them ahead of the converted ones; an empty source
				' list adds nothing.
				For index As Integer = 0 To source.Admission.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
				Next
			End With

			'***********拒否***************
			With .Rejection
				.IsEnable = source.Rejection.IsEnable
				' Rejection ranges follow the same append rule as admission ranges.
				For index As Integer = 0 To source.Rejection.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
				Next
			End With
		End With

		Return dest
	End Function

#End Region

#Region "[ConvertList]"
	''' <summary>
	''' ConvertList
	''' </summary>
	''' <param name="sourceList"></param>
	''' <returns></returns>
	''' <remarks>  </remarks>
	Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

		'新しい変数に代入.
		Dim list As New DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

		With list
			.Index = sourceList.Index
			.StartAddress = sourceList.StartAddress
			.EndAddress = sourceList.EndAddress
		End With

		' 戻り値をセット
		Return list

	End Function
#End Region

End Class
End Namespace
