' Converts V66 IP filtering settings to V611. ConvertItem copies the enable flags of the admission
' and rejection sides and adds one range to each side per source range, built by ConvertList.
Namespace V66toV611.Admin

''' <summary>com type 装置管理設定-ネットワーク</summary>
Public Class CIPFiltering

	''' <summary>
	''' クラス　コンバート
	''' </summary>
	''' <param name="source">Ｖｅｒ．６ データ</param>
	''' <param name="dest">Ｖｅｒ．６．１１データ(Ref)</param>
	''' <remarks>dest=sourceの結果は保障しません</remarks>
	Public Shared Function ConvertItem( _
				   ByVal [source] As DataObjectV66.Device.AdminSetting.Network.CIPFiltering _
				 , ByRef [dest] As DataObjectV611.Device.AdminSetting.Network.CIPFiltering _
				) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering

		Dim i As Integer = 0

		'データオブジェクト生成
		If [dest] Is Nothing Then
			' When an existing dest is passed, its range lists are appended to, not cleared.
			' Converting twice into the same object therefore holds each range twice.
			[dest] = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering
		End If

		'データコンバート
		With [dest]
			With .Admission
				.IsEnable = [source].Admission.IsEnable

				' An empty source list leaves the loop unrun and dest's list unchanged. Ranges are
				' added in source order.
				For i = 0 To [source].Admission.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList([source].Admission.AddressRangeList(i)))
				Next
			End With

			With .Rejection
				.IsEnable = [source].Rejection.IsEnable

				For i = 0 To [source].Rejection.AddressRangeList.Count - 1
					.AddressRangeList.Add(ConvertList([source].Rejection.AddressRangeList(i)))
				Next
			End With
		End With

		Return [dest]
	End Function

	''' <summary>
	''' コンバートリスト
	''' </summary>
	''' <param name="sourceList">Ｖｅｒ．６ データ</param>
	Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
		'データオブジェクト生成
		Dim dest As New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

		With dest
			' Index is copied as it is, not renumbered by position in the new list.
			.Index = sourceList.Index
			.StartAddress = sourceList.StartAddress
			.EndAddress = sourceList.EndAddress
		End With

		Return dest
	End Function

End Class

End Namespace
