' Converts V55 address abbreviation data to the V20 shape by chaining three converters, V55→V30,
' V30→V23 and V23→V20, each taking the previous one's output. Each intermediate stage is handed
' Nothing as its destination. Only the last stage sees the caller's dest or destList.
Imports V55Address = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports V20Address = DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports ConvV55toV30 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.Address
Imports ConvV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV23.Address
Imports ConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address

Namespace V55toV20.Address

  Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As V55Address.CAbbrCollection) As V20Address.CAbbrCollection
      Return ConvV23toV20.CAbbr.CreateCollection(ConvV30toV23.CAbbr.CreateCollection(ConvV55toV30.CAbbr.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' Only the final stage moves data into destList at intStartIndex. The earlier two stages build
    ''' whole intermediate collections from sourceList. The Integer returned is whatever the V23→V20
    ''' MoveCollection returns.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V55Address.CAbbrCollection, _
                                          ByRef destList As V20Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
      Return ConvV23toV20.CAbbr.MoveCollection(ConvV30toV23.CAbbr.CreateCollection(ConvV55toV30.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As V55Address.CAbbr, ByRef dest As V20Address.CAbbr) As V20Address.CAbbr
      Return ConvV23toV20.CAbbr.ConvertItem(ConvV30toV23.CAbbr.ConvertItem(ConvV55toV30.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
    End Function

  End Class

End Namespace
