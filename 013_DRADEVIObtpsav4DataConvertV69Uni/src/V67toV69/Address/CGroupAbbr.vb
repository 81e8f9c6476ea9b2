' Converts V67 group-address entries into new V69 ones, one per source entry and in source order.
' Each new entry gets defaults from SetDefault(True) and then has its number, name, send group,
' model, licence settings and list of member address numbers copied one by one. The edit flag is
' mapped through GetEditFlag.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V67toV69.Common.CCommon

Namespace V67toV69.Address
Public Class CGroupAbbr

    '----------------------------------------------------------------------
    '機能：コレクションの変換を行う
    '引数：Fromのコレクション
    '戻値：Toのコレクション
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DataObjectV67.Device.Address.CGroupAbbrCollection) As DataObjectV69.Device.Address.CGroupAbbrCollection

		Dim groupAbbrCollection As New DataObjectV69.Device.Address.CGroupAbbrCollection
		For Each group As DataObjectV67.Device.Address.CGroupAbbr In sourceList
			groupAbbrCollection.Add(Convert(group))
		Next

		Return groupAbbrCollection

	End Function

	'----------------------------------------------------------------------
	'機能：ひとつのオブジェクトへの対応（この辺はサじゃないな）
	'引数：Fromのオプション設定タイプ
	'戻値：Toのオプション設定タイプ
	'----------------------------------------------------------------------
	Public Shared Function Convert(ByVal source As DataObjectV67.Device.Address.CGroupAbbr) As DataObjectV69.Device.Address.CGroupAbbr
		Dim groupAbbr As New DataObjectV69.Device.Address.CGroupAbbr
        '全てのコレクションを初期化
        groupAbbr.SetDefault(True)

		groupAbbr.GroupAbbrNo = source.GroupAbbrNo
        groupAbbr.Name = source.Name
		groupAbbr.SendGroup = source.SendGroup

        '宛先番号リスト
        groupAbbr.AbbrNoList = New DataObjectV69.Device.Address.Parameter.CAbbrNoList
        Dim wString As String
        ' The member list is a new list filled string by string in source order, so the V69 entry
        ' does not share the source's list object. An empty source list leaves it empty.
        For Each wString In source.AbbrNoList
            groupAbbr.AbbrNoList.Add(wString)
        Next
        'Model
        groupAbbr.Model = source.Model
        '使用制限設定
        groupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        ' Unlike CAbbr.ConvertItem, all three licence values, the group number included, come from
        ' the source.
        groupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        groupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        ' The edit flag is assigned after all other fields, from the mapped V67 flag.
        groupAbbr.EditFlag = GetEditFlag(source.EditFlag)

		Return groupAbbr
	End Function

End Class
End Namespace
