' Converts V55 program keys to V34. The collection method converts every item in source order;
' each item is filled with defaults, copied with CTransferByReflection, and given an edit flag
' mapped by Common.CCommon.GetEditFlag.
Namespace V55toV34.Address
''' <summary>
''' CProgramKeyクラスの変換処理を行うクラス
''' </summary>
''' <remarks></remarks>
Public Class CProgramKey

	''' <summary>
	''' CProgramKeyListの変換処理
	''' （CProgramKeyのコレクションをコンバートしてリストを返します）
	''' </summary>
	''' <param name="sourceList">コンバートする元のデータ</param>
	''' <returns>コンバートしたデータ</returns> 
	''' <remarks></remarks>
	Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV34.Device.Address.CProgramKeyCollection
		Dim destCollection As New DataObjectV34.Device.Address.CProgramKeyCollection()

		Dim src As DataObjectV55.Device.Address.CProgramKey
		For Each src In sourceList
			destCollection.Add(CProgramKey.Convert(src))
		Next
		Return destCollection

	End Function

	''' <summary>
	''' CProgramKeyの変換処理
	''' </summary>
	''' <param name="source">コンバートする元のデータ</param>
	''' <returns>コンバートしたデータ</returns> 
	''' <remarks></remarks>
	Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV34.Device.Address.CProgramKey

		Dim dest As New DataObjectV34.Device.Address.CProgramKey()
		'デフォルトデータ設定
		dest.SetDefault(True)

		' warp refers to the same object as dest, so properties that Transfer sets are visible
		' through dest.
		Dim warp As Object
		warp = dest
		Call CTransferByReflection.Transfer(source, warp)

		' This is set after Transfer, so the mapped flag is the value that stays.
		dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
		Return dest

	End Function

End Class
End Namespace
