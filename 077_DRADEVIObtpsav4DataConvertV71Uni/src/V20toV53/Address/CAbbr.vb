' Converts v2 address abbreviation entries to the V53 model by running them through the V20→V23,
' V23→V30 and V30→V53 converters in sequence. Nothing is held between calls. The intermediate
' stages receive Nothing as destination and build new objects, and only the final stage touches
' the caller's dest or destList.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V20toV53.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

        Return DataConvertV71.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))

    End Function

    ''' <summary>
    ''' The whole source collection is converted into a new V30 collection before the final stage
    ''' moves its entries into destList, starting at intStartIndex. That stage's integer result is
    ''' returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Return DataConvertV71.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr

        Return DataConvertV71.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

    End Function

End Class
End Namespace
