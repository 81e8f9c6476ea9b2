' Converts abbreviated-address entries from the v2 model to V53 by passing each value through the
' V20toV23, V23toV30 and V30toV53 converters in turn. The intermediate steps always get Nothing as
' their destination, and only the final step touches the caller's destination.
Imports DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV53.Address
	''' <summary>
	''' Shared, stateless conversions; none of them takes an app option.
	''' </summary>
	Public Class CAbbr
		''' <summary>
		''' データコレクションの作成
		''' </summary>
		''' <param name="sourceList">データコレクション</param>
		''' <returns>データコレクション</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
			' The v2 collection is converted to V23 and then V30, and V30toV53 builds the returned
			' collection.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
		End Function

		''' <summary>
		''' データコレクションの移送
		''' </summary>
		''' <param name="sourceList">移送元データコレクション</param>
		''' <param name="destList">移送先データコレクション</param>
		''' <param name="intStartIndex">移送先開始インデックス</param>
		''' <returns>処理アイテム数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' The full source is converted to a V30 collection first, and then V30toV53 moves it
			' into destList from intStartIndex and returns the item count.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
		End Function

		''' <summary>
		''' データアイテムの複写
		''' </summary>
		''' <param name="source">複写元データアイテム</param>
		''' <param name="dest">複写先データアイテム</param>
		''' <returns>複写先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
			' dest is ByRef here and goes only to the V30toV53 step; the V23 and V30 steps receive
			' Nothing.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
		End Function
	End Class

End Namespace
