' Converts V53 address abbreviation entries and collections to the V23 model in two steps. The
' V53-to-V30 converter runs first, and the V30-to-V23 converter from the v3 library works on its
' result.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV23.Address

Public Class CAbbr
    Public Shared Function CreateCollection(sourceList As V53.CAbbrCollection) As V23.CAbbrCollection
        Dim v30list As V30.CAbbrCollection = V53toV30.Address.CAbbr.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v30list)
    End Function

	''' <summary>
	''' The whole source is converted into a V30 collection before the V30-to-V23 move places it
	''' into destList from intStartIndex. The returned Integer comes from that move.
	''' </summary>
	Public Shared Function MoveCollection(sourceList As V53.CAbbrCollection, _
	 ByRef destList As V23.CAbbrCollection, intStartIndex As Integer) As Integer

		Dim v30list As V30.CAbbrCollection = V53toV30.Address.CAbbr.CreateCollection(sourceList)
		Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(v30list, destList, intStartIndex)
	End Function

    Public Shared Function ConvertItem(source As V53.CAbbr, ByRef dest As V23.CAbbr) As V23.CAbbr
		Dim v53Abbr As V53.CAbbr = source
		Dim v30Abbr As V30.CAbbr = Nothing
		Dim v30Result As V30.CAbbr = V53toV30.Address.CAbbr.ConvertItem(v53Abbr, v30Abbr)
		Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v30Result, dest)
    End Function
End Class
End Namespace
