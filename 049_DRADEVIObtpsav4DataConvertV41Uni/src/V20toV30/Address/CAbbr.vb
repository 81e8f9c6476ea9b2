' Converts v2 abbreviation data to v3 by chaining two converters. Each method runs its input
' through the V20toV23 converter in psa.v2.DataConvertV23 to get a v2.3 object. It then passes
' that object to the same-named V23toV30 converter in psa.v4.DataConvertV41 and returns that
' stage's result, so field mapping belongs in one of those stages.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting


Namespace V20toV30.Address
	Public Class CAbbr
		''' <summary>
		''' V2の短縮をV3の短縮へ変換(CAbbrコレクション)
		''' </summary>
		''' <param name="sourceList">V2のCAbbrコレクション</param>
		''' <returns>V3のCCAbbrコレクション</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObject.Device.Address.CAbbrCollection) As CAbbrCollection
			' The v2.3 collection from the first stage is handed straight to the second stage, and
			' the caller only ever sees the v3 collection.
			CreateCollection = psa.v4.DataConvertV41.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
		End Function

		''' <summary>
		''' V2の短縮をV3の短縮へ変換(CCAbbrコレクション)
		''' </summary>
		''' <param name="sourceList">V2のCAbbrコレクション</param>
		''' <param name="destList">V3のCCAbbrコレクション</param>
		''' <param name="intStartIndex">開始index</param>
		''' <returns>CCAbbrコレクションのindex</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObject.Device.Address.CAbbrCollection, _
													ByRef destList As CAbbrCollection,
													ByVal intStartIndex As Integer) As Integer
			' The first stage sees only sourceList; destList and intStartIndex are given only to
			' the second stage, whose integer result is returned as is.
			MoveCollection = psa.v4.DataConvertV41.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		''' <summary>
		''' V2の単一短縮をV3の単一短縮へ変換(CAbbr)
		''' </summary>
		''' <param name="source">コピー元CAbbr</param>
		''' <param name="dest">コピー先CAbbr</param>
		''' <returns>変換後CCAbbr</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As psa.v3.DataObjectV30.Device.Address.CAbbr) As psa.v3.DataObjectV30.Device.Address.CAbbr
			' Nothing is the first stage's destination, so the intermediate item is whatever that
			' stage returns, and dest is forwarded unchanged to the second stage.
			ConvertItem = psa.v4.DataConvertV41.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), dest)
		End Function
	End Class
End Namespace
