' Converts abbreviation data from V30 to V23 in a single step. Each call is forwarded, with its
' arguments unchanged, to the V30-to-V23 abbreviation converter of the V30 conversion library. No
' conversion logic lives in this class, so results, counts and handling of empty input are those
' of the forwarded calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V30toV23.Address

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
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
			' The V23 collection built by the forwarded call is returned directly.
			Return (DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList))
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
		 ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' destList and intStartIndex are passed through as given, and the returned count is
			' the one from the forwarded call.
			Return (DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     略称オブジェクト 変換処理
		''' </summary>
		''' <param name="source">Sourceオブジェクト</param>
		''' <param name="dest">Destオブジェクト</param>
		''' <returns>Destオブジェクト</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
			' Unlike the two-step converters, this passes dest itself to the conversion instead of
			' Nothing, so the caller's object takes part in the V30-to-V23 conversion.
			Return (DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest))
		End Function
	End Class
End Namespace
