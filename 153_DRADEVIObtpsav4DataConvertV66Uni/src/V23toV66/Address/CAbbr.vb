' Converts CAbbr address entries and their collections from V23 to V66 by running the V23toV30
' converter and then the V30toV66 converter. Single items and collections each pass through a V30
' intermediate, and nothing is stored between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V23toV66.Address
	Public Class CAbbr

		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

            Dim colReturn As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

			' The V30 collection is never kept: the inner call creates it and the V66 stage
			' consumes it directly.
			colReturn = V30toV66.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList))

			Return colReturn

		End Function

		Public Shared Function MoveCollection( _
					ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
					ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, _
					ByVal intStartIndex As Integer _
					) As Integer
			' MoveCollection converts the whole source first; destList and intStartIndex matter
			' only to V30toV66.MoveCollection, which supplies the returned code.
			Dim colTmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

			'V2→V3
			colTmp = V23toV30.Address.CAbbr.CreateCollection(sourceList)

			'V3→V4
			Return V30toV66.Address.CAbbr.MoveCollection(colTmp, destList, intStartIndex)

		End Function

        ''' <summary>
        ''' V23―＞V66 Object Convert
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <param name="dest">転送先</param>
        ''' <returns>変換先オブジェクト</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
            ' The first stage gets Nothing as its destination; only the second stage sees the
            ' caller's dest.
            Dim objCAbbr As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            'V2→V3
            objCAbbr = V23toV30.Address.CAbbr.ConvertItem(source, Nothing)

            'V3→V4
            Return V30toV66.Address.CAbbr.ConvertItem(objCAbbr, dest)

		End Function

	End Class
End Namespace
