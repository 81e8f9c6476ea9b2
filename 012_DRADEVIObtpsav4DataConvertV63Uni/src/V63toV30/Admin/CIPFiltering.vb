' Copies V63 IP-filtering settings into the V30 object by hand, member by member. ConvertItem
' fills the admission and rejection sides, each of which has an enable flag and a list of address
' ranges. It calls ConvertList to turn each single range into a new V30 range.
#Region " imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting

#End Region 'imports

#Region " Define "


Namespace V63toV30.Admin


#Region "CIPFiltering"

	''' <summary>
	''' CIPFilteringクラス
	''' </summary>
	Public Class CIPFiltering
		''' <summary>
		''' CIPFiltering情報のコレクションクラスの作成を行います。
		''' </summary>
		''' <param name="source">CIPFiltering情報のコレクションクラス</param>
		''' <returns>CIPFiltering情報のコレクションクラス</returns>
		Public Shared Function ConvertItem( _
		 ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering, _
		 ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

			Dim intLoop As Integer = 0


			' dest is ByRef, so a V30 object created here reaches the caller through the argument
			' as well as through the return value.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

			End If

			With dest

				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Ranges are appended, so a dest that already holds entries keeps them and
					' gains the new ones. With an empty source list, the loop runs zero times (0
					' To -1).
					For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLoop)))
					Next
				End With

				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					' Rejection ranges are handled the same way as admission ranges, but go into
					' the rejection list.
					For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLoop)))
					Next
				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' CIPFiltering情報のコレクションクラスの作成を行います。
		''' </summary>
		''' <param name="sourceList">CIPFiltering情報のコレクションクラス</param>
		''' <returns>CIPFiltering情報のコレクションクラス</returns>
		Public Shared Function ConvertList( _
		 ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
		 ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' Despite its name, this converts one address range, not a list. Index, StartAddress
			' and EndAddress are copied unchanged.
			Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With dest
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return dest

		End Function

	End Class
#End Region 'CIPFiltering

End Namespace
#End Region
