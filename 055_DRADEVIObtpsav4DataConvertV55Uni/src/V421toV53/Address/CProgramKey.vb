' Converts program keys from V4.21 to V5.3. The collection overload maps each item in order
' through the item overload. The item overload fills a defaulted V5.3 object through
' CTransferByReflection.Transfer, then sets the edit flag through GetEditFlag.
Imports SrcAddress = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DestAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V421toV53.Address

Public Class CProgramKey

	' ////////////////////////////////////////////////////////////////
	'
	'　機能：プログラムキーコレクションをユニティV5.3に変換する．
	'　引数：sourceList ：ユニティV4.21プログラムキーコレクション
	'　戻り値：destList ：ユニティV5.3プログラムキーコレクション
	' 
	' ////////////////////////////////////////////////////////////////
	Public Shared Function Convert(ByVal sourceList As SrcAddress.CProgramKeyCollection) As DestAddress.CProgramKeyCollection
		' Every source item gives exactly one destination item, in the same order.
		Dim destList As New DestAddress.CProgramKeyCollection
		For Each itemSource As SrcAddress.CProgramKey In sourceList
			destList.Add(Convert(itemSource))
		Next

		Return destList
	End Function

	' ////////////////////////////////////////////////////////////////
	'
	'　機能：プログラムキーをユニティV5.3にコピーする．
	'　引数：source ：ユニティV4.21プログラムキー
	'　戻り値：dest：ユニティV5.3プログラムキー
	' 
	' ////////////////////////////////////////////////////////////////
	Public Shared Function Convert(ByVal source As SrcAddress.CProgramKey) As DestAddress.CProgramKey
		Dim objDest As Object
		Dim dest As New DestAddress.CProgramKey
		' Defaults are set before the transfer, so properties it leaves unset keep their V5.3
		' defaults.
		dest.SetDefault(True)

		objDest = dest
		' EditFlag is reassigned after this call, so the transfer's value for it never survives.
		CTransferByReflection.Transfer(source, objDest)

		'-----------------------------------------
		'共通項目
		'-----------------------------------------
		dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return dest
	End Function

End Class
End Namespace
