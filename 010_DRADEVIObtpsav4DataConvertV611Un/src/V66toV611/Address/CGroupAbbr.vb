' Converts V66 address-book groups into V611 groups. The collection overload keeps the source
' count and order and calls the item overload for each group. The item overload applies defaults
' and then copies each field by hand, including the list of member numbers.
Namespace V66toV611.Address

''' <summary>com type アドレス帳　グループ⇒短縮コレクション取得</summary>
Public Class CGroupAbbr

	''' <summary>
	''' クラス　コンバート
	''' </summary>
	''' <param name="sourceList">Ｖｅｒ．６ データ</param>
	Public Shared Function Convert(ByVal sourceList As DataObjectV66.Device.Address.CGroupAbbrCollection) As DataObjectV611.Device.Address.CGroupAbbrCollection
		Dim dest As New DataObjectV611.Device.Address.CGroupAbbrCollection
		For Each item As DataObjectV66.Device.Address.CGroupAbbr In sourceList
			dest.Add(Convert(item))
		Next item
		Return dest
	End Function

	''' <summary>
	''' クラス　コンバート
	''' </summary>
	''' <param name="source">Ｖｅｒ．６ データ</param>
	Public Shared Function Convert( _
	               ByVal [source] As DataObjectV66.Device.Address.CGroupAbbr _
				 ) As DataObjectV611.Device.Address.CGroupAbbr
		'データオブジェクト生成
		Dim dest As New DataObjectV611.Device.Address.CGroupAbbr
		dest.SetDefault(True)

		'データコンバート
		dest.GroupAbbrNo = [source].GroupAbbrNo
		dest.Name = [source].Name
		dest.SendGroup = [source].SendGroup

		' A new list replaces the default one, and the member numbers are copied as strings in
		' source order, with duplicates kept.
		dest.AbbrNoList = New DataObjectV611.Device.Address.Parameter.CAbbrNoList
		Dim element As String
		For Each element In [source].AbbrNoList
			dest.AbbrNoList.Add(element)
		Next

		dest.Model = [source].Model

		' The licence values are copied as they are, unlike CAbbr.ConvertItem, which fixes the use
		' mode and group number.
		dest.ReferLicence.ReferGroupNo = [source].ReferLicence.ReferGroupNo
		dest.ReferLicence.ReferPossibleLevel = [source].ReferLicence.ReferPossibleLevel
		dest.ReferLicence.UseReferLicence = [source].ReferLicence.UseReferLicence

		' The edit flag goes through GetEditFlag rather than being copied directly.
		dest.EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)

		Return dest
	End Function

End Class

End Namespace
