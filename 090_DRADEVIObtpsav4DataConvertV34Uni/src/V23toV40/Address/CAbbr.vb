' Converts V23 local address book entries (Abbr), as lists or single items, into V40 form by
' passing them through the V30 format first. Each method calls an existing V23-to-V30 converter,
' then the matching V30-to-V40 converter, and returns that stage's result.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV40.Address

	''' <summary>
	''' Abbr
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' AbbrList(ローカルアドレス帳)
		''' </summary>
		''' <param name="sourceList">Abbr情報のリスト</param>
		''' <returns>コレクション</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) _
		As DataObjectV40.Device.Address.CAbbrCollection
			' The target here is V40, not V34, so the second stage uses the V30-to-V40 converter.
			Dim _List As DataObjectV30.Device.Address.CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(sourceList)
			Return V30toV40.Address.CAbbr.CreateCollection(_List)
		End Function

		''' <summary>
		''' Abbr情報を全て移送する
		''' </summary>
		''' <param name="sourceList">移送元データ</param>
		''' <param name="destList">移送先データ</param>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection _
				, ByRef destList As DataObjectV40.Device.Address.CAbbrCollection _
				, ByVal intStartIndex As Integer) As Integer
			' The whole V23 list becomes a fresh V30 collection before the move, and destList and
			' intStartIndex reach only the V30-to-V40 stage.
			Dim tmpList As DataObjectV30.Device.Address.CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(sourceList)
			Return V30toV40.Address.CAbbr.MoveCollection(tmpList, destList, intStartIndex)
		End Function

		''' <summary>
		''' インスタンス変数の値を変換する
		''' </summary>
		''' <param name="source">コンバート元のインスタンス</param>
		''' <param name="dest">コンバート先のインスタンス(指定された場合)</param>
		''' <returns>変換後のインスタンス</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr _
				, ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
			' dest is ByRef and goes only to the second stage, while the first stage receives
			' Nothing.
			Dim tmpItem As DataObjectV30.Device.Address.CAbbr = V23toV30.Address.CAbbr.ConvertItem(source, Nothing)
			Return V30toV40.Address.CAbbr.ConvertItem(tmpItem, dest)
		End Function

	End Class

End Namespace
