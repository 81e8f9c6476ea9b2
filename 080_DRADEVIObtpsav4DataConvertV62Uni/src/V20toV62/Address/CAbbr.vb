' Converts v2.0 per-destination abbreviation data into v6.2 address objects by passing it through
' the v2.0 to v2.3, v2.3 to v3.0 and v3.0 to v6.2 converters in turn. A collection can be built
' new or moved into an existing destination collection, and single items can be converted too. In
' every case the intermediate stages get no destination, and the caller's target reaches only the
' v6.2 stage.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV62.Address

	''' <summary>
	''' 宛先別短縮関連の変換
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' Abbrコレクションクラスを生成します
		''' </summary>
		''' <param name="sourceList">変換元Collectionクラス(v2.0)</param>
		''' <returns>変換後Collectionクラス</returns>
		Public Shared Function CreateCollection( _
				ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection _
			) As v4.DataObjectV62.Device.Address.CAbbrCollection
			' No destination parameter is taken; the result is what the v6.2 CreateCollection
			' builds from the v3.0 collection.
			Return v4.DataConvertV62.UnityToUnity.V30toV62.Address.CAbbr.CreateCollection( _
				v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
					v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection( _
						sourceList _
					) _
				) _
			)
		End Function

		''' <summary>
		''' Abbrクラスを格納しているコレクションクラス内のコレクション間でコピーを行います
		''' </summary>
		''' <param name="sourceList">変換元Collectionクラス(v2.0)</param>
		''' <param name="destList">変換先Collectionクラス</param>
		''' <param name="intStartIndex">開始インデックス</param>
		''' <returns>変換後の開始インデックス</returns>
		Public Shared Function MoveCollection( _
				ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, _
				ByRef destList As v4.DataObjectV62.Device.Address.CAbbrCollection, _
				ByVal intStartIndex As Integer _
			) As Integer
			' The collection is created up to v3.0, then the v6.2 MoveCollection places it in
			' destList from intStartIndex, and its returned index is passed back unchanged.
			Return v4.DataConvertV62.UnityToUnity.V30toV62.Address.CAbbr.MoveCollection( _
				v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
					v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection( _
						sourceList _
					) _
				), _
				destList, _
				intStartIndex _
			)
		End Function

		''' <summary>
		''' Abbrクラスのコンバート
		''' </summary>
		''' <param name="source">変換元Abbrクラス(v2.0)</param>
		''' <param name="dest">変換先Abbrクラス</param>
		''' <returns>変換後Abbrクラス</returns>
		Public Shared Function ConvertItem( _
				ByVal source As v2.DataObject.Device.Address.CAbbr, _
				ByRef dest As v4.DataObjectV62.Device.Address.CAbbr _
			) As v4.DataObjectV62.Device.Address.CAbbr
			' The two Nothing arguments make the v2.3 and v3.0 items temporary; dest goes only to
			' the v6.2 step.
			Return v4.DataConvertV62.UnityToUnity.V30toV62.Address.CAbbr.ConvertItem( _
				v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
					v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem( _
						source, _
						Nothing _
					), Nothing _
				), _
				dest _
			)
		End Function

	End Class

End Namespace
