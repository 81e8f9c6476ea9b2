' Converts v2 abbreviation data to V4.2 by chaining three single-step converters: V20toV23 from
' the v2 assembly, V23toV30 from the v3 assembly, then V30toV42. Each stage's return value feeds
' the next, so the V2.3 and V3.0 objects exist only during the call.
Imports DRADEVIO.bt.psa.v4

Namespace V20toV42.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection
            Return DataConvertV42.UnityToUnity.V30toV42.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' The first two steps always build fresh intermediate collections with CreateCollection.
        ''' Only the final V30toV42 step moves entries into destList at intStartIndex and supplies
        ''' the returned integer.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DataObjectV42.Device.Address.CAbbrCollection, _
                                                                            ByVal intStartIndex As Integer) As Integer
            Return DataConvertV42.UnityToUnity.V30toV42.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), _
                                                                   destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As DataObjectV42.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr
            ' Both intermediates start as Nothing and serve only as destination arguments. The
            ' chain feeds each stage's return value, not these locals, into the next stage.
            Dim objAbbr23 As v2.DataObjectV23.Device.Address.CAbbr = Nothing
            Dim objAbbr30 As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            Return DataConvertV42.UnityToUnity.V30toV42.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, objAbbr23), objAbbr30), dest)
        End Function
    End Class
End Namespace
