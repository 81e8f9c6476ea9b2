' Converts v2 CAbbr address entries and their collections to the V613 model through the V20toV23,
' V23toV30 and V30toV613 converters, innermost first. None of the methods keep state. The V23 and
' V30 objects exist only inside each call, and the caller's destination or list reaches only the
' V30toV613 step.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Address

Namespace V20toV613.Address
    Public Class CAbbr


#Region "Create Collection"

        ''' <summary>
        ''' Each stage converts the full list, so the V30toV613 step receives a complete V30
        ''' collection built from sourceList.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function


        ''' <summary>
        ''' The two earlier stages build new collections. Only the final stage works against the
        ''' caller's destList and intStartIndex, and its Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection( _
                                ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection, _
                                ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Address.CAbbr.MoveCollection( _
                            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), _
                                    destList, intStartIndex)
        End Function
#End Region

#Region "Convert Item"

        ''' <summary>
        ''' The V23 step gets a literal Nothing destination and the V30 step gets the local oTemp,
        ''' also Nothing. The caller's dest reaches only the last step, by reference.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr
            Dim oTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                                                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem( _
                                                                                            source, Nothing), oTemp), dest)
        End Function

#End Region

    End Class
End Namespace
