' Converts V70 address abbreviation data to V23 by chaining two converters: V70 to V30, then V30
' to V23. No field is mapped here directly.
Imports CAbbrv23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
Imports CAbbrCollectionv23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
Imports CAbbrv30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
Imports CAbbrv70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr
Imports CAbbrCollectionv70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbrCollection

Namespace V70toV23.Address
    Public Class CAbbr

#Region "ConvertCollection"
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CAbbrCollectionv70) As CAbbrCollectionv23
            ' The V30 collection built by the inner call exists only as input to the outer call.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function
#End Region

#Region "Move Collection"
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CAbbrCollectionv70, ByRef destList As CAbbrCollectionv23, ByVal intStartIndex As Integer) As Integer
            ' The whole source is converted to V30 first. The V30-to-V23 MoveCollection then
            ' writes into destList starting at intStartIndex, and its count is returned unchanged.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function
#End Region

#Region "ConvertItem"
        Public Overloads Shared Function ConvertItem(ByVal source As CAbbrv70, ByRef dest As CAbbrv23) As CAbbrv23

            ' The intermediate V30 item is always created fresh by passing Nothing; only the final
            ' stage receives the caller's dest.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)

        End Function
#End Region

    End Class

End Namespace
