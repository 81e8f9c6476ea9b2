' Copies the IP filtering settings from the V611 object into the V40 one. The permit list and the
' deny list each get their enable flag copied, and each of their address ranges is rebuilt as a
' new V40 range by ConvertList, in source order.
Option Strict Off
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV40.Common

Namespace V611toV40.Admin
	''' <summary>
	'''処理概要：変換クラス(Ver.XがVer.Yに変更されたため)
	'''　クラス名 ： CIPFiltering
	'''　機能     ： V611からV40への変換処理
	''' </summary>
	Public Class CIPFiltering

		''' <summary>
		''' V611からV40への変換処理
		''' </summary>
		''' <param name="source">変換元のクラスオブジェクト(変換前)</param>
		''' <param name="dest">変換先のクラスオブジェクト(変換後)</param>
		Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering

			Dim i As Integer


			' Because dest is ByRef, a caller that passes Nothing gets the new object in its own
			' variable as well as in the return value.
			If dest Is Nothing Then
				dest = New DataObjectV40.Device.AdminSetting.Network.CIPFiltering()
			End If

			With dest

				'Admissionの設定
				With .Admission '許可

					.IsEnable = source.Admission.IsEnable

					' Ranges are appended, so a dest passed in with ranges already present keeps
					' them ahead of the converted ones; an empty source list adds nothing.
					For i = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
					Next

				End With

				'Rejectionの設定
				With .Rejection '禁止

					.IsEnable = source.Rejection.IsEnable

					For i = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
					Next

				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' 下請けメソッド
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' A new range object is built on each call, so the V40 list never holds the same range
			' objects as the V611 list.
			Dim destItem As New DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

			With destItem

				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress

			End With

			Return destItem

		End Function

	End Class

End Namespace
