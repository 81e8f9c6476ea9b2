' Converts V511s group address-book entries into V66 entries, either singly or as a whole
' collection in source order with no filtering. Each entry starts from SetDefault(True). It then
' has its number, name, send group, member list, model and refer-licence settings copied
' explicitly, and its EditFlag mapped through CCommon.GetEditFlag.
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V511stoV66.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V511stoV66.Address
Public Class CGroupAbbr
	''' <summary>
	''' 機器構成情報/グループアドレス帳
	''' </summary>
	''' <param name="sourceList"></param>
	''' <returns></returns>
	''' <remarks>SendModeType、EditFlagの変換を行う。</remarks>
	Public Overloads Shared Function Convert(ByVal sourceList As CGroupAbbrCollection) As DataObjectV66.Device.Address.CGroupAbbrCollection

		'グループアドレス帳情報生成
		Dim convertAbbrList As New DataObjectV66.Device.Address.CGroupAbbrCollection

		'グループアドレス帳情報にCGroupAbbrCollectionの要素を追加
		Dim sourceAbbr As DataObjectV511s.Device.Address.CGroupAbbr
		For Each sourceAbbr In sourceList
			convertAbbrList.Add(Convert(sourceAbbr))
		Next

		'リターン値セット
		Return convertAbbrList
	End Function

	''' <summary>
	''' グループアドレス帳
	''' </summary>
	''' <param name="source"></param>
	''' <returns></returns>
	''' <remarks>SendModeType、EditFlagの変換を行う。</remarks>
	Public Overloads Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CGroupAbbr) As DataObjectV66.Device.Address.CGroupAbbr
		'送信宛先インスタンス生成
		Dim ret As New DataObjectV66.Device.Address.CGroupAbbr

		'送信宛先

        ret.SetDefault(True)

        ret.GroupAbbrNo = source.GroupAbbrNo
        ret.Name = source.Name
        ret.SendGroup = source.SendGroup

        ' A new list replaces any default one and receives every member number from the source in
        ' the same order, so duplicates are kept and an empty source list gives an empty list.
        ret.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList

		Dim abbrNo As String

        For Each abbrNo In source.AbbrNoList
            ret.AbbrNoList.Add(abbrNo)
        Next

        ret.Model = source.Model

        ' All three refer-licence values come from the source, unlike the fixed values
        ' CAbbr.ConvertItem writes for single address-book entries.
        ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

		'共通
		ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

		'全体情報リターン
        Return ret

    End Function
End Class
End Namespace
