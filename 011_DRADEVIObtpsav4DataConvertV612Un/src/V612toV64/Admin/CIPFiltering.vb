' Copies V612 TCP/IP filtering settings into a V64 object. For both the admission and rejection
' sides, the enable switch is copied, and each address range is converted by ConvertList and
' appended to the destination list. ConvertItem creates the destination when given Nothing, or
' fills the one passed in.
Namespace V612toV64.Admin
	Public Class CIPFiltering


		''' <summary>
		''' アイテムを新しいバージョンに置き換える
		''' </summary>
		''' <param name="source">変換元アイテム</param>
		''' <param name="dest">変換後アイテム</param>
		''' <returns>変換後アイテム</returns>
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, _
														  ByRef dest As DataObjectV64.Device.AdminSetting.Network.CIPFiltering) As DataObjectV64.Device.AdminSetting.Network.CIPFiltering

			' A single index variable is reused by both range loops.
			Dim intIndex As Integer = 0

			''' === 初期化 ===
			If dest Is Nothing Then dest = New DataObjectV64.Device.AdminSetting.Network.CIPFiltering

			''' === コピー ===
			With dest
				'===TCP/IPフィルタリング（通過設定）
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' The loop runs from 0 to Count - 1, so an empty list adds nothing. Ranges are
					' appended, so any ranges already on a passed-in dest stay ahead of the new
					' ones.
					For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
					Next
				End With

				'===TCP/IPフィルタリング（拒否設定）
				With .Rejection
					' The rejection side is handled the same way as admission, with its own enable
					' switch and range list.
					.IsEnable = source.Rejection.IsEnable
					For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
					Next
				End With

			End With

			' The returned object is the same one left in dest.
			Return dest

		End Function

#Region " パラメータ変換メソッド "
		''' <summary>
		''' パラメータを新しいバージョンに置き変える（conv_SCAN_PARAM_IP_FILTERING_SETTING_IP）
		''' </summary>
		''' <param name="sourceList">変換元アイテム</param>
		''' <returns>変換後アイテム</returns>
		Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
												   As DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			''' === 初期化 ===
			Dim dest As New DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			''' コピー
			With dest
				' Each call builds a new V64 range, so the source range object is never shared
				' with the destination.
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return dest

		End Function
#End Region

	End Class
End Namespace
