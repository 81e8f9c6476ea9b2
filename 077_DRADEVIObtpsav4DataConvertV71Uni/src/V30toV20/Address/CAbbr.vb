' Converts abbreviation data from the V30 model down to the unversioned DataObject model targeted
' by this V30toV20 namespace, passing through V23. Each method converts V30 to V23 first, then
' gives that result to the V23-to-V20 abbreviation converter and returns what it produces. No
' state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataConvertV71
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V30toV20.Address

	''' -------------------------------------------------------------------------------
	''' <summary>
	'''     略称コレクション 変換クラス
	''' </summary>
	''' -------------------------------------------------------------------------------
	Public Class CAbbr
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     コレクション作成
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <returns>変換後コレクション</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection) As DataObject.Device.Address.CAbbrCollection
			' The V23 collection made by the first call exists only as the argument of the second
			' call and is not kept.
			Return (DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(DataConvertV71.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)))
		End Function

		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     略称コレクション 移動処理
		''' </summary>
		''' <param name="sourceList">Sourceコレクション</param>
		''' <param name="destList">Destコレクション</param>
		''' <param name="intStartIndex">開始インデックス</param>
		''' <returns>処理件数</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, _
		 ByRef destList As DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' CreateCollection receives the entire source collection and no start index. As a
			' result, intStartIndex and destList only affect the V23-to-V20 move, and the count
			' returned is the one that move reports.
			Return (DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DataConvertV71.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     略称オブジェクト 変換処理
		''' </summary>
		''' <param name="source">Sourceオブジェクト</param>
		''' <param name="dest">Destオブジェクト</param>
		''' <returns>Destオブジェクト</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, ByRef dest As DataObject.Device.Address.CAbbr) As DataObject.Device.Address.CAbbr
			' Passing Nothing as the first step's destination keeps the caller's dest out of the
			' V30-to-V23 step. The ByRef dest is given only to the V23-to-V20 step.
			Return (DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DataConvertV71.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing), dest))
		End Function
	End Class
End Namespace
