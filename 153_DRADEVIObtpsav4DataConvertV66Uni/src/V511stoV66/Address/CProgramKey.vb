' Converts V511s program-key entries into V66 entries, singly or as a whole collection in source
' order with no filtering. Each entry is created and given its defaults with SetDefault(True). It
' is then filled from the source by CTransferByReflection.Transfer and given an EditFlag mapped
' through CCommon.GetEditFlag.
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V511stoV66.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V511stoV66.Address
Public Class CProgramKey

	''' <summary>
	''' 機器構成情報/プログラムキー
	''' </summary>
	''' <param name="sourceList"></param>
	''' <returns></returns>
	''' <remarks>SendModeType、EditFlagの変換を行う。</remarks>
	Public Overloads Shared Function Convert(ByVal sourceList As CProgramKeyCollection) As DataObjectV66.Device.Address.CProgramKeyCollection

		'プログラムキー情報生成
		Dim convertAbbrList As New DataObjectV66.Device.Address.CProgramKeyCollection

		'アドレス帳情報にCAbbrCollectionの要素を追加
		Dim sourceAbbr As DataObjectV511s.Device.Address.CProgramKey
		For Each sourceAbbr In sourceList
			convertAbbrList.Add(Convert(sourceAbbr))
		Next

		'リターン値セット
		Return convertAbbrList
	End Function

	''' <summary>
	''' プログラムキー
	''' </summary>
	''' <param name="source"></param>
	''' <returns></returns>
	''' <remarks>SendModeType、EditFlagの変換を行う。</remarks>
	Public Overloads Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CProgramKey) As DataObjectV66.Device.Address.CProgramKey
		Dim target As Object
		'送信宛先インスタンス生成
		Dim ret As New DataObjectV66.Device.Address.CProgramKey

		'送信宛先
		ret.SetDefault(True)
		' The EditFlag assignment after the transfer makes the mapped value win over anything the
		' transfer copied; members the transfer leaves alone keep the defaults set just before.
		target = ret
		CTransferByReflection.Transfer(source, target)

		'共通
		ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

		'全体情報リターン
		Return ret
	End Function
End Class
End Namespace
