' Converts group abbreviated addresses from V4.21 to V5.3. The collection overload maps every item
' in order through the item overload. The item overload starts from V5.3 defaults and copies each
' field explicitly, including the member number list and all three reference-licence values. It
' then sets the edit flag through the shared GetEditFlag mapping.
Imports SrcAddress = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DestAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V421toV53.Address

Public Class CGroupAbbr

	' ////////////////////////////////////////////////////////////////
	'
	'　機能：グループ略称コレクションをユニティV5.3に変換する．
	'　引数：sourceList ：ユニティV4.21グループ略称コレクション
	'　戻り値：destList ：ユニティV5.3グループ略称コレクション
	' 
	' ////////////////////////////////////////////////////////////////
	Public Shared Function Convert(ByVal sourceList As SrcAddress.CGroupAbbrCollection) As DestAddress.CGroupAbbrCollection
		' There is no filtering, so the output has the same count and order as the input, and an
		' empty input gives an empty list.
		Dim destList As New DestAddress.CGroupAbbrCollection
		For Each itemSource As SrcAddress.CGroupAbbr In sourceList
			destList.Add(Convert(itemSource))
		Next

		Return destList
	End Function

	' ////////////////////////////////////////////////////////////////
	'
	'　機能：グループ略称情報をユニティV5.3にコピーする．
	'　引数：source ：ユニティV4.21グループ略称情報
	'　戻り値：dest：ユニティV5.3グループ略称情報
	' 
	' ////////////////////////////////////////////////////////////////
	Public Shared Function Convert(ByVal source As SrcAddress.CGroupAbbr) As DestAddress.CGroupAbbr
		Dim dest As New DestAddress.CGroupAbbr
		' Defaults come first; every field copied below then overrides its default.
		dest.SetDefault(True)

		dest.GroupAbbrNo = source.GroupAbbrNo		'略称番号
		dest.Name = source.Name						'略称名
		dest.SendGroup = source.SendGroup			'送信グループ
		' A fresh list keeps default members out of the result, and each member number is then
		' added in source order, duplicates included.
		dest.AbbrNoList = New DestAddress.Parameter.CAbbrNoList
		Dim strAbbrNo As String
		For Each strAbbrNo In source.AbbrNoList 'メンバー略称番号リスト
			dest.AbbrNoList.Add(strAbbrNo)
		Next
		dest.Model = source.Model								'機種
		' All three reference-licence values come from the source, so the defaults set by
		' SetDefault are overwritten.
		dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo	'参照ライセンスグループ番号
		dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel 'ユーザーレベル
		dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence	'参照ライセンス

		'-----------------------------------------
		'共通項目
		'-----------------------------------------
		dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return dest
	End Function
End Class
End Namespace
