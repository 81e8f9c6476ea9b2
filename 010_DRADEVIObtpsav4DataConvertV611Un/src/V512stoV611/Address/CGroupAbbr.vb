' Converts V512s group entries into V611 entries, one per source entry in source order. Each entry
' first gets SetDefault(True), then its members are assigned directly, and finally its edit flag
' is mapped through CCommon.GetEditFlag.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V512stoV611.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device

Namespace V512stoV611.Address

	Public Class CGroupAbbr

#Region "機能名：..."

		Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CGroupAbbrCollection) As DataObjectV611.Device.Address.CGroupAbbrCollection

			Dim lstDest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbrCollection

			Dim item As DataObjectV512s.Device.Address.CGroupAbbr

			For Each item In sourceList
				lstDest.Add(CGroupAbbr.Convert(item))
			Next

			Return lstDest

		End Function

#End Region

#Region "機能名：..."

		Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CGroupAbbr) As DataObjectV611.Device.Address.CGroupAbbr

			Dim Dest As New DataObjectV611.Device.Address.CGroupAbbr

			Dest.SetDefault(True)

			' 直接設定
			Dest.GroupAbbrNo = source.GroupAbbrNo
			Dest.Name = source.Name
			Dest.SendGroup = source.SendGroup
			' A new list is created and filled string by string, so the V611 entry never shares
			' the source's list object. An empty source list gives an empty list.
			Dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter.CAbbrNoList
			Dim itemstring As String
			For Each itemstring In source.AbbrNoList
				Dest.AbbrNoList.Add(itemstring)
			Next
			Dest.Model = source.Model
			' 5.16追加 / ASPにサービスパックを当てて3.7→3.8にバージョンアップ
			Dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			Dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence 'V615

			' 編集状態を変換
			Dest.EditFlag = DataConvertV611.UnityToUnity.V512stoV611.Common.CCommon.GetEditFlag(source.EditFlag)


			Return Dest
		End Function

#End Region

	End Class

End Namespace
