Namespace V23toV53.Address

    ''' <summary>
    ''' Contact class converter Versions 2.3 to 5.3
    ''' </summary>
    ''' <remarks>2011/12/22</remarks>
    Public Class CAbbr
        ''' <summary>
        ''' Function convert Collection model data.
        ''' </summary>
        ''' <param name="sourceList">The collection model data.</param>
        ''' <returns>New Collection model data.</returns>
        ''' <remarks>2011/12/22</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
            ' The whole v2.3 list is converted to a v3.0 collection first. The v5.3 collection is
            ' then built from that intermediate copy, never from the v2.3 objects.
            Dim pDestV30 As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(pDestV30)

        End Function

        ''' <summary>
        ''' Function Move Collection data.
        ''' </summary>
        ''' <param name="sourceList">Source data move.</param>
        ''' <param name="destList">Destination data move.</param>
        ''' <param name="intStartIndex">Start index.</param>
        ''' <returns>Count of Recreated data.</returns>
        ''' <remarks>2011/12/22</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The v2.3 list is turned into a fresh v3.0 collection before moving. intStartIndex,
            ' destList and the returned count therefore apply only at the v3.0-to-v5.3 move.
            Dim pSourceV30 As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(pSourceV30, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Function convert information model.
        ''' </summary>
        ''' <param name="source">Source data convert</param>
        ''' <param name="dest">Destination data convert</param>
        ''' <returns>Destination data convert</returns>
        ''' <remarks>2011/12/22</remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            ' The v3.0 step gets Nothing as its target. Only the caller's ByRef dest goes to the
            ' v3.0-to-v5.3 conversion.
            Dim pDestV30 As bt.psa.v3.DataObjectV30.Device.Address.CAbbr = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(pDestV30, dest)

        End Function

    End Class
End Namespace
