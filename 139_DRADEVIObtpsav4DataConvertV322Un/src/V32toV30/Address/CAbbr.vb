' Converts V3.2 abbreviated address entries to V3.0 address objects, forwarding each method to
' DataConvertV32.UnityToUnity.V32toV30.Address.CAbbr. Two call styles sit side by side.
' CreateCollection, MoveCollection and ConvertItem take or fill destinations, while the two
' Convert overloads take only the source and return the result.
Imports V32Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports V30Address = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports ConvertV32Address = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.Address
Namespace V32toV30.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As V32Address.CAbbrCollection) As V30Address.CAbbrCollection
        CreateCollection = ConvertV32Address.CAbbr.CreateCollection(sourceList)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As V32Address.CAbbrCollection, _
                                          ByRef destList As V30Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' destList is passed on by reference, and the count from the delegate is returned
        ' unchanged; intStartIndex is not checked here.
        MoveCollection = ConvertV32Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As V32Address.CAbbr, ByRef dest As V30Address.CAbbr) As V30Address.CAbbr
        ' dest is ByRef, so a replacement object made by the delegate through a ByRef parameter
        ' reaches the caller.
        ConvertItem = ConvertV32Address.CAbbr.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' The compiler picks this overload when the argument's static type is CAbbrCollection, and
    ''' picks the single-entry overload below for a CAbbr.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As V32Address.CAbbrCollection) As V30Address.CAbbrCollection
        Convert = ConvertV32Address.CAbbr.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As V32Address.CAbbr) As V30Address.CAbbr
        Convert = ConvertV32Address.CAbbr.Convert(source)
    End Function
End Class
End Namespace
