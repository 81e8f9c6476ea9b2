' Converts user-defined program key entries from V512s to V53 data objects. The list overload
' converts every source entry in order through the item overload. That overload starts from
' SetDefault(True), copies matching properties with CTransferByReflection.Transfer, and then sets
' the edit flag through CCommon.GetEditFlag.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V512stoV53.Common

Namespace V512stoV53.Address
	Public Class CProgramKey
		'----------------------------------------------------------------------
		' 機能：変換用クラス（←UnityV5.12上限）：「ユーザー定義」のキー
		' 引数：Source               RDドキュメントクラス（CProgramKeyCollection）
		' 戻値：CProgramKey::Collection  「ユーザー定義」のキークラス
		' 機能説明：「ユーザー定義」のキーを生成する。
		' 備考：
		' 作成日：08/04/07
		'----------------------------------------------------------------------
		Overloads Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection
			' An empty source list yields an empty destination list.
			Dim destList As New DataObjectV53.Device.Address.CProgramKeyCollection

			For Each source As DataObjectV512s.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(source))
			Next

			Return destList

		End Function

		'----------------------------------------------------------------------
		' 機能：変換用クラス（UnityV5.12上限←）：「ユーザー定義」のキー
		' 引数：Source   RDドキュメントクラス（CProgramKey）
		' 戻値：CProgramKey  「ユーザー定義」のキークラス
		' 機能説明：「ユーザー定義」のキークラスを生成する。
		' 備考：
		' 作成日：08/04/07
		'----------------------------------------------------------------------
		Overloads Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey
			Dim dest As New DataObjectV53.Device.Address.CProgramKey

			' Defaults are set before the transfer, so any property the transfer does not fill
			' keeps its default.
			dest.SetDefault(True)

			' V.1.30 共通粒度対応
			'   戻値をオブジェクトで持つ
			'   CProgramKey int doubleなど一部技法があるため
			Dim objDest As Object = dest
			CTransferByReflection.Transfer(source, objDest)

			' This is assigned after the transfer, so the mapped flag replaces whatever the
			' reflection copy put in EditFlag.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function

	End Class
End Namespace
