' Converts address-book CAbbr entries and collections from v2.0 to v5.3 by passing them through
' the v20toV23, v23toV30 and v30toV53 converters in that order, changing no fields itself.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports v20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30


Namespace V20toV53.Address
    Public Class CAbbr
        ''' <summary>
        ''' The three conversions are nested in one expression, so the innermost v20toV23 call runs
        ''' first and each step's new collection feeds the next.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As v2.DataObject.Device.Address.CAbbrCollection) As CAbbrCollection

            ' Converter
            Return v30toV53.Address.CAbbr.CreateCollection(v23toV30.Address.CAbbr.CreateCollection(v20toV23.Address.CAbbr.CreateCollection(sourceList)))

        End Function

        Public Shared Function MoveCollection(sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            ' Converter
            Dim v30list As v3.DataObjectV30.Device.Address.CAbbrCollection

            ' The source is fully converted to a v3.0 collection first. Only
            ' v30toV53.MoveCollection writes into destList from intStartIndex, and it supplies the
            ' Integer result.
            v30list = v23toV30.Address.CAbbr.CreateCollection(v20toV23.Address.CAbbr.CreateCollection(sourceList))

            Return v30toV53.Address.CAbbr.MoveCollection(v30list, destList, intStartIndex)


        End Function


        Public Shared Function ConvertItem(source As v2.DataObject.Device.Address.CAbbr, ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr
            Dim v23_obj As v2.DataObjectV23.Device.Address.CAbbr
            Dim v30_obj As v3.DataObjectV30.Device.Address.CAbbr
            ' The intermediates get Nothing as their target. dest goes only to the last step, and
            ' this method does not assign the result back to it.
            v23_obj = v20toV23.Address.CAbbr.ConvertItem(source, Nothing)
            v30_obj = v23toV30.Address.CAbbr.ConvertItem(v23_obj, Nothing)
            Return v30toV53.Address.CAbbr.ConvertItem(v30_obj, dest)

        End Function

    End Class
End Namespace
