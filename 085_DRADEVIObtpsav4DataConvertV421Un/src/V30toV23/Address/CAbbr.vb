' Forwards CAbbr conversion from version 3.0 to version 2.3 to the matching class in
' v3.DataConvertV30.UnityToUnity. Each method is a single call that passes its arguments on
' unchanged.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV23.Address
    Public Class CAbbr
        ''' <summary>
        ''' CAbbrCollection in the return type resolves through the Imports to the version 2.3
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) _
                                                    As CAbbrCollection
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByRef destList As CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef and intStartIndex is passed straight on. The integer returned is
            ' the library's.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
