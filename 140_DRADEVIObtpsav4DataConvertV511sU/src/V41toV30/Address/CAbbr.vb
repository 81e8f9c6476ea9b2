' Converts V41 CAbbr address data into the DataObjectV30 Address types through two call styles:
' the create, move and item methods, and the simpler Convert overloads. All of them forward to
' UnityToUnity.V41toV30.Address.CAbbr. Because the V41 Address namespace is the one imported, an
' unqualified CAbbrCollection in a parameter means the V41 source collection, while every V30 type
' is written out in full.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address

Namespace V41toV30.Address

    Public Class CAbbr

        Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' The source item is qualified as DataObjectV41 because a bare CAbbr inside this class
        ''' names the wrapper class itself.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The Convert overloads take only the source and return the V30 result. The compiler picks
        ''' an overload from the argument's static type, so passing a CAbbrCollection selects this
        ''' one, and passing a single V41 CAbbr selects the next.
        ''' </summary>
        Shared Function Convert(ByVal sourceList As CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.Address.CAbbr.Convert(sourceList)
        End Function

        Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.Address.CAbbr.Convert(source)
        End Function
    End Class
End Namespace
