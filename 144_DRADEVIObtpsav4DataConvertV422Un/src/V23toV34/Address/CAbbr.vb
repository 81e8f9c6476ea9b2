' Converts address abbreviation data from the V23 model to the V34 model in two steps, first
' through the V23toV30 converter to a V30 intermediate and then through the V30toV34 converter. No
' state is kept between calls, and the V30 objects live only for the duration of one call.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV34.Address
Public Class CAbbr
#Region " Methods Public "

    ''' <summary>
    ''' Builds the V34 collection by nesting calls: the inner call produces a complete V30
    ''' collection, and the outer call converts it to V34.
    ''' </summary>
    Public Shared Function CreateCollection( _
                ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection _
                          ) As DataObjectV34.Device.Address.CAbbrCollection
        Dim destList As DataObjectV34.Device.Address.CAbbrCollection = Nothing

        destList = V4.DataConvertV422.UnityToUnity.V30toV34.Address.CAbbr.CreateCollection( _
                                V4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))

        Return destList
    End Function

    ''' <summary>
    ''' Converts the whole source list to V30 before moving anything, then lets the V30toV34
    ''' MoveCollection place the items into destList from intStartIndex and returns its integer
    ''' result unchanged.
    ''' </summary>
    Public Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, _
                ByRef destList As DataObjectV34.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer _
                          ) As Integer

        Dim sourceV30 As DataObjectV30.Device.Address.CAbbrCollection
        sourceV30 = V4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        Return V4.DataConvertV422.UnityToUnity.V30toV34.Address.CAbbr.MoveCollection(sourceV30, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem( _
               ByVal source As DataObjectV23.Device.Address.CAbbr, _
               ByRef dest As DataObjectV34.Device.Address.CAbbr _
                          ) As DataObjectV34.Device.Address.CAbbr
        ' Starts as Nothing so that the V23toV30 ConvertItem builds the intermediate object
        ' itself. Only its return value is passed on, and dest is handed through ByRef so the
        ' final step can set it.
        Dim destV30 As DataObjectV30.Device.Address.CAbbr = Nothing
        Return V4.DataConvertV422.UnityToUnity.V30toV34.Address.CAbbr.ConvertItem( _
                                V4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, destV30), dest)
    End Function

#End Region

End Class
End Namespace
