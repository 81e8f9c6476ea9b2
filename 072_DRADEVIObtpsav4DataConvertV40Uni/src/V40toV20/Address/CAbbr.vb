' Converts V4.0 address abbreviations, singly or as a collection, to V2.0. Each input goes to the
' V40toV30 converter, and that result goes straight into the v3 V30toV20 converter. Every method
' is one nested expression, so the inner V40toV30 call always runs first and its V3.0 output is
' never stored or returned. No state is shared between calls.
Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20.Address

Namespace V40toV20.Address
    ''' <summary>
    ''' V4.0 data reaches V2.0 through V3.0, as this part's V40toV20 CConvertDevice does: the V40toV30 step, then the v3 DataConvertV30 V30toV20 step.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As v4Object.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' Builds a complete V3.0 collection from the source list first. That collection, destList
        ''' and intStartIndex then go to the V30toV20 MoveCollection, whose Integer result is
        ''' returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4Object.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' The first step is given Nothing as its destination, so the V3.0 intermediate is whatever
        ''' that step returns. Only the caller's dest reaches the second step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4Object.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
