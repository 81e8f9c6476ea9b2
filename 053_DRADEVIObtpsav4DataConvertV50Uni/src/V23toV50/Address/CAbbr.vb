' Converts V23 address abbreviation data to V50 in two hops. Each method first runs the v3
' V23toV30 converter, then hands that V30 result to the v4 V30toV50 converter. The intermediate
' V30 object lives only for the duration of the call.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address

Namespace V23toV50.Address
	Public Class CAbbr
		Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV50.Device.Address.CAbbrCollection
			Return v4.DataConvertV50.UnityToUnity.V30toV50.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
		End Function

		''' <summary>
		''' The whole source list becomes a new V30 collection first. The V30toV50 step then moves
		''' that collection into destList, starting at intStartIndex, and its count or index is
		''' returned as is.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV50.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return v4.DataConvertV50.UnityToUnity.V30toV50.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
		End Function

        ''' <summary>
        ''' The first hop gets Nothing as its destination, so the intermediate item is whatever that
        ''' step returns. Only the second hop writes to the caller's ByRef dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV50.Device.Address.CAbbr) As v4.DataObjectV50.Device.Address.CAbbr
            Return v4.DataConvertV50.UnityToUnity.V30toV50.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function


	End Class
End Namespace
