' Upgrades abbreviation entries from V23 to V54 through an intermediate V30 form. Each method
' calls the V23toV30 Address converter, then the V30toV54 one, and returns the second result.
' Creating a collection, moving a collection into an existing destination, and converting a single
' item all share this route, and no state is kept.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V23toV54.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As CAbbrCollection

            Dim sourceV30 As V30.Address.CAbbrCollection
            ' The V30 collection is fully built from the V23 list before the V54 stage starts.
            sourceV30 = V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return V30toV54.Address.CAbbr.CreateCollection(sourceV30)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                                ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Only the second stage receives destList and intStartIndex, and its Integer result is
            ' returned as is.
            Dim oTmp As V30.Address.CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return V30toV54.Address.CAbbr.MoveCollection(oTmp, destList, intStartIndex)
        End Function

        Public Shared _
        Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr

            Dim sourceObj As V23.Address.CAbbr = source
            Dim sourceDataTmp As V30.Address.CAbbr
            ' Nothing is passed as the V30 destination, so the intermediate item is taken from the
            ' return value alone. The caller's dest goes only to the V54 stage.
            sourceDataTmp = V23toV30.Address.CAbbr.ConvertItem(sourceObj, Nothing)
            Return V30toV54.Address.CAbbr.ConvertItem(sourceDataTmp, dest)

        End Function

    End Class

End Namespace
