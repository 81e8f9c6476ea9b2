' Converts V512s IP-filtering settings to V611. It copies the enable flag and every address range
' of both the permitted and the rejected lists, converting each range through ConvertList. No edit
' flag is mapped here.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V512stoV611.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network

Namespace V512stoV611.Admin


	Public Class CIPFiltering

#Region "機能名：..."

		''' <summary>
		''' Converted ranges are appended after any ranges dest already holds, rather than replacing
		''' them, so calling this twice on the same dest adds every range twice. Because dest is
		''' ByRef, a caller that passes Nothing gets the new object back through the argument as
		''' well as through the return value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering

			Dim intCnt As Integer = 0

			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
			End If

			With dest
				' 許可する範囲
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' An empty source list gives a loop of 0 To -1, so the loop body does not run
					' and nothing is added.
					For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(intCnt)))
					Next

				End With

				' 拒否する範囲
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(intCnt)))
					Next
				End With
			End With

			Return dest

		End Function

#End Region

#Region "機能名：..."

		''' <summary>
		''' Builds a new V611 range from Index, StartAddress and EndAddress of one V512s range. No
		''' other members are set.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			Dim Dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With Dest
				' 直接設定　V60.00
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return Dest
		End Function

#End Region


	End Class


End Namespace
