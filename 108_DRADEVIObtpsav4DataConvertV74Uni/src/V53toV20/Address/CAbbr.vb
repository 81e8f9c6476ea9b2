' Converts abbreviated address entries from the V53 data objects to the V2.0 ones by chaining
' three existing converters: V53 to V30, V30 to V23, then V23 to V20. Each intermediate stage is a
' newly built object or collection, and only the last converter is given the caller's destination.
Option Strict Off
Option Explicit On


Namespace V53toV20.Address

    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection


            ' Calls run innermost first, so sourceList is converted to V30, then to V23, and only
            ' then to V20.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection( _
                   DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                 DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)))


        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' The whole source is first converted into a new V23 collection. The final converter
            ' then moves that collection into destList starting at intStartIndex, and its count is
            ' returned unchanged.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                 DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr _
                                           ) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem( _
                DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

        End Function

    End Class


End Namespace
