' Converts V30 abbreviation entries to V23 by forwarding each call, with its arguments unchanged,
' to the matching V30-to-V23 converter in the V30 conversion library. The V30-to-V20 abbreviation
' converter uses it as its first stage, before the V23-to-V20 step.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection

Namespace V30toV23.Address
    Public Class CAbbr

        ''' <summary>
        ''' Abbr class from dataobjectV30 to dataobjectV23
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The library converter builds the whole collection; this method adds no checks of its
            ' own for an empty or Nothing list.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        End Function

		''' <summary>
		''' Convert from dataobjectV30 to dataobjectV23
		''' </summary>
		Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            ' destList is passed on to the library converter, and its integer result is returned
            ' unchanged.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' The caller's ByRef dest goes straight to the library converter, which decides how it
            ' is filled or replaced.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
