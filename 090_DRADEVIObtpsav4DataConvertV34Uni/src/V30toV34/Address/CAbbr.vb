' Converts V3.0 abbreviation data to V3.4 by composing two library converters. The first stage is
' never given the caller's destination: ConvertItem passes Nothing, and the collection methods use
' CreateCollection. Only the V40toV34 stage sees the caller's list or object.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address

Namespace V30toV34.Address
    ''' <summary>
    ''' V3.0 data reaches V3.4 through V4.0: the V30toV40 step, then this part's V40toV34 step.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As CAbbrCollection
            ' The V4.0 collection from the first CreateCollection is the sole input to the second.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' All of sourceList is converted to V4.0 first; only the second stage receives
            ' destList and intStartIndex and supplies the Integer result.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
            ' dest goes only to the V40toV34 ConvertItem.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
