' Converts V20 address abbreviation entries into the V53 object model by passing them through the
' V20-to-V23 and V23-to-V30 converters and then the V30-to-V53 converter referenced through the
' UnityToUnity namespace. Collections and single entries take the same route, and no state is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Namespace V20toV53.Address
    Public Class CAbbr

#Region "Collection"


        ''' <summary>
        ''' Returns a new V53 collection built by the outer step from the V30 collection the two
        ''' inner calls produce.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
                                                ) As CAbbrCollection

            Return UnityToUnity.V30toV53.Address.CAbbr.CreateCollection( _
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))

        End Function

        ''' <summary>
        ''' Converts the whole source list to V30, then lets the V30-to-V53 move step fill destList
        ''' starting at intStartIndex and returns its integer result.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                       ByRef destList As CAbbrCollection, _
                                       ByVal intStartIndex As Integer) As Integer

            Dim interList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            interList = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            Return UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(interList, destList, intStartIndex)

        End Function

#End Region

#Region "Members"

        ''' <summary>
        ''' Only the final step receives the caller's dest; both intermediate conversions start from
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr _
                                             , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
            Return UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(obj, dest)

        End Function

#End Region

    End Class
End Namespace
