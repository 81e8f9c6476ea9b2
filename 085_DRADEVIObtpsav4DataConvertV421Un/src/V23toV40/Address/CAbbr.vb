' Converts V23 CAbbr data objects, as whole collections, moves into an existing list, or single
' items, into their V40 counterparts. It chains two stages of DataConvertV421.UnityToUnity:
' V23toV30 first, then V30toV40. Every method is Shared and keeps no state. The intermediate V30
' object is handed straight to the second stage.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV40.Address
	''' <summary>
	''' pRports
	''' </summary>
	''' <remarks></remarks>
	Public Class CAbbr

#Region "pRports"

		''' <summary>
		''' pR[UbVIuWFNg
		''' </summary>
        ''' <param name="sourceList">񎟃pR[UbṼIuWFNg</param>
		''' <returns>IuWFNgAnull̏ꍇ͓Aƃ</returns>
		''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection

			' The inner CreateCollection builds a V30 collection from sourceList, and that
			' collection is the only input the V30toV40 stage sees. How a Nothing sourceList is
			' treated is left to those two calls.
			Dim work_Collection As DataObjectV40.Device.Address.CAbbrCollection = DataConvertV421.UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))

			Return work_Collection

		End Function

#End Region

#Region "pRporẗړ"

		''' <summary>
		''' V~R~O(_[WbN)ɂpRporẗړ
		''' </summary>
        ''' <param name="sourceList">񎟃I\[X̃pRportRN^IuWFNg</param>
        ''' <param name="destList">ŌpRportRN^IuWFNg</param>
		''' <param name="intStartIndex">X^[gCfbNX</param>
		''' <returns>sԍ</returns>
		''' <remarks>ũٰ݃~Rݒ肷ׁAڍsԍԂB</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

			' The whole source is first turned into a V30 collection by CreateCollection rather
			' than moved. The V30toV40 MoveCollection then places it into destList starting at
			' intStartIndex, and its integer result becomes this function's result.
			MoveCollection = DataConvertV421.UnityToUnity.V30toV40.Address.CAbbr.MoveCollection(DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)

			Return MoveCollection
		End Function

#End Region

#Region "pRportIuWFNgϊ i[Ex[X݂̂"
		''' <summary>
		''' pRportIuWFNgϊ@i[Ex[X݂̂j
		''' </summary>
		''' <param name="source">񎟓pRports̃IuWFNg</param>
		''' <param name="dest">Ńp[^/param>
		''' <returns>IuWFNg</returns>
		''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr, ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
            ' Nothing is passed as the V30 destination, so the intermediate item is whatever the
            ' first stage returns. Only the caller's dest reaches the second stage.
            Return DataConvertV421.UnityToUnity.V30toV40.Address.CAbbr.ConvertItem(DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
#End Region


	End Class
End Namespace
