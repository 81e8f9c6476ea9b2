Namespace V20toV30.Address
	''' <summary>
	''' DATAOBJECT V20. => DATAOBJECT V30. クラス：Addressの省略形
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' DATAOBJECT V20. => DATAOBJECT V30.
		'''   All Programミッション用AbbrオブジェクトコレクションからDataオブジェクトコレクションの変換する
		''' </summary>
		''' <param name="sourceList">DATAOBJECT V20.のAbbrオブジェクトコレクション</param>
		''' <returns>DATAOBJECT V30.のAbbrオブジェクトコレクション</returns>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			' The V20 collection becomes a full V23 collection before the V30 collection is
			' created from it.
			Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
		End Function

		''' <summary>
		''' DATAOBJECT V20. => DATAOBJECT V30.
		'''   Dataオブジェクトコレクションを連続したデータの塊にする
		''' </summary>
		''' <param name="sourceList">DATAOBJECT V20.Dataオブジェクトコレクション</param>
		''' <param name="destList">DATAOBJECT V30.Dataオブジェクトコレクション</param>
		''' <param name="intStartIndex">開始index</param>
		''' <returns>終了index</returns>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' The whole source collection is converted to V23 before anything is moved. Items are
			' never moved straight from V20.
			Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
			' The start index and the returned end index both come from the V23-to-V30 move.
			' Callers rely on the same index rules that step uses.
			Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(V23, destList, intStartIndex)
		End Function

		''' <summary>
		''' DATAOBJECT V20. => DATAOBJECT V30.
		'''   Dataオブジェクトを連続したデータにする
		''' </summary>
		''' <param name="source">DATAOBJECT V20.のCAbbrオブジェクト</param>
		''' <param name="dest">DATAOBJECT V30.のCAbbrオブジェクト</param>
		''' <returns>DATAOBJECT V30.のCAbbrオブジェクト</returns>
		Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
			' A new V23 intermediate object is made, since Nothing is passed as the destination.
			' Only the second step writes into dest.
			Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
			Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(V23, dest)
		End Function

	End Class
End Namespace
