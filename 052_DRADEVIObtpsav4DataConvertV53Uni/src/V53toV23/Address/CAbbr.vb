' Converts address abbreviation entries and collections from V53 straight to V23 using two stages,
' V53 to V30 and then V30 to V23. The second stage uses the converters under the v3 DataConvertV30
' namespace. No state is kept, and the caller's destination is used only at the second stage.
Namespace V53toV23.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim vDestinationList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            vDestinationList = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)
            ' The intermediate V30 collection is built from the whole source and then converted,
            ' and the V23 collection from the second stage is returned.
            CreateCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(vDestinationList)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim vDestinationList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            vDestinationList = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)
            ' Only the second stage receives destList and intStartIndex; its integer result is
            ' returned unchanged.
            MoveCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(vDestinationList, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr = source
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(vSource, Nothing)
            ' The V30 entry starts from Nothing, and the ByRef dest is handed to the V30-to-V23
            ' stage as received, without being created here when missing.
            vDestV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(vDestV30, dest)

            ConvertItem = vDestV23
        End Function
    End Class

End Namespace
