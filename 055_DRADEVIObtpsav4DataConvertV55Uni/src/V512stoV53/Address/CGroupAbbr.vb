' Converts address-book group entries from V512s to V53 data objects. The list overload calls the
' item overload once per source entry, keeping order and adding every entry without filtering. The
' item overload starts from SetDefault(True) defaults, copies the fields one by one, rebuilds the
' member number list and maps the edit flag through CCommon.GetEditFlag.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V512stoV53.Common

Namespace V512stoV53.Address
	Public Class CGroupAbbr
		'----------------------------------------------------------------------
		' 機能：変換用クラス（←UnityV5.12上限）：アドレス帳（グループ）
		' 引数：Source               RDドキュメントクラス（CGroupAbbrCollection）
		' 戻値：CGroupAbbr::Collection  「アドレス帳（グループ）」クラス
		' 機能説明：「アドレス帳（グループ）」を生成する。
		' 備考：
		' 作成日：08/04/07
		'----------------------------------------------------------------------
		Overloads Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection
			Dim destList As New DataObjectV53.Device.Address.CGroupAbbrCollection

			For Each source As DataObjectV512s.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList

		End Function

		'----------------------------------------------------------------------
		' 機能：変換用クラス（UnityV5.12上限←）：アドレス帳（グループ）
		' 引数：Source   RDドキュメントクラス（CGroupAbbr）
		' 戻値：CGroupAbbr  「アドレス帳（グループ）」クラス
		' 機能説明：「アドレス帳（グループ）」クラスを生成する。
		' 備考：
		' 作成日：08/04/07
		'----------------------------------------------------------------------
		Overloads Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CGroupAbbr) As DataObjectV53.Device.Address.CGroupAbbr
			Dim dest As New DataObjectV53.Device.Address.CGroupAbbr
			Dim strAbbrNo As String

			dest.SetDefault(True)

			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup

			' A new AbbrNoList replaces the default one and receives each member number in source
			' order, so duplicate and empty entries are copied as they are.
			dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList

			For Each strAbbrNo In source.AbbrNoList
				dest.AbbrNoList.Add(strAbbrNo)
			Next

			dest.Model = source.Model
			' All three ReferLicence values come from the source here, unlike CAbbr.ConvertItem,
			' which fixes the use mode and the group number.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return dest

		End Function
	End Class
End Namespace
