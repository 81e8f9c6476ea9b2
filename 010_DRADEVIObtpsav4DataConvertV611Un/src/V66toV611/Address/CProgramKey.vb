' Converts V66 program keys into V611 ones, keeping the source count and order. Each item gets
' SetDefault, then a reflection transfer from the source, then a mapped edit flag.
Namespace V66toV611.Address

''' <summary>com type 短縮キーコレクション</summary>
Public Class CProgramKey

	''' <summary>
	''' クラス　コンバート
	''' </summary>
	''' <param name="sourceList">Ｖｅｒ．６ データ</param>
	Public Shared Function Convert(ByVal sourceList As DataObjectV66.Device.Address.CProgramKeyCollection) As DataObjectV611.Device.Address.CProgramKeyCollection
		Dim dest As New DataObjectV611.Device.Address.CProgramKeyCollection
		For Each item As DataObjectV66.Device.Address.CProgramKey In sourceList
			dest.Add(Convert(item))
		Next item
		Return dest
	End Function

	''' <summary>
	''' クラス　コンバート
	''' </summary>
	''' <param name="source">Ｖｅｒ．６ データ</param>
	Public Shared Function Convert( _
	               ByVal [source] As DataObjectV66.Device.Address.CProgramKey _
				) As DataObjectV611.Device.Address.CProgramKey
		'データオブジェクト生成
		Dim dest As New DataObjectV611.Device.Address.CProgramKey
		' Defaults come first, so values the transfer does not set keep their defaults. The edit
		' flag is assigned after the transfer so the mapped value wins.
		dest.SetDefault(True)

		'データコンバート
		CTransferByReflection.Transfer([source], CObj(dest))
		dest.EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)

		Return dest
	End Function

End Class

End Namespace
