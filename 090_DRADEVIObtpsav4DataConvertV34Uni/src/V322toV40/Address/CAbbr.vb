' Gives callers in this namespace V3.22-to-V4.0 conversion of address abbreviations without adding
' any logic of its own. Each shared method hands its arguments on unchanged and returns the
' DataConvertV322 result as is. The two aliases fix which data-object namespace is the source and
' which is the destination.
Imports SrcAddress = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DstAddress = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address

Namespace V322toV40.Address
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV322.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As SrcAddress.CAbbrCollection) As DstAddress.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList and intStartIndex reach the delegated MoveCollection exactly as given, so a
        ''' start index of 3 arrives as 3, and its integer result is returned unaltered.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcAddress.CAbbrCollection, ByRef destList As DstAddress.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcAddress.CAbbr, ByRef dest As DstAddress.CAbbr) As DstAddress.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.ConvertItem(source, dest)
        End Function

        Public Shared Function Convert(ByVal sourceList As SrcAddress.CAbbrCollection) As DstAddress.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' The static type of the argument picks this single-item overload: a CAbbr comes here, and
        ''' a CAbbrCollection goes to the overload above.
        ''' </summary>
        Public Shared Function Convert(ByVal source As SrcAddress.CAbbr) As DstAddress.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.Convert(source)
        End Function
    End Class
End Namespace
