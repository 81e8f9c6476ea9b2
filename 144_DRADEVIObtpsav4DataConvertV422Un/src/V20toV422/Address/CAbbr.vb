' Converts abbreviated address entries from the v2 data objects to the v4.22 ones, both one at a
' time and as collections. Each entry is routed through the v2-to-v23, v23-to-v30 and v30-to-v422
' converters in turn. Nothing is adjusted between stages; each method only forwards.
Namespace V20toV422.Address
#Region "Abbreviated"
    Public Class CAbbr

        ''' <summary>
        ''' Produces a new v4.22 collection from a v30 collection that is built from the whole
        ''' source list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection
            Dim ret_160 As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection
            Dim srcv30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ret_160 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.Address.CAbbr.CreateCollection(srcv30)
            Return ret_160
        End Function

        ''' <summary>
        ''' Inserts into the existing destList starting at intStartIndex, and returns the final
        ''' stage's Integer unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim srcv30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.Address.CAbbr.MoveCollection(srcv30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' The inner stages receive Nothing, so dest is used only by the v30-to-v422 call.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.Address.CAbbr.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function

    End Class
#End Region
End Namespace
