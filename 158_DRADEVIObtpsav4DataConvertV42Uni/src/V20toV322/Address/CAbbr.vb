' Converts v2 address abbreviation entries to the V322 model by passing them through three
' existing converters in a fixed order: v2 to V23, V23 to V40, then V40 to V322. Each method
' builds the V23 and V40 intermediates in locals and drops them after the last stage, so nothing
' is shared between calls. The names are fully qualified because every stage class is also called
' CAbbr.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV322.Address
    Public Class CAbbr
        ''' <summary>
        ''' The V322 collection is produced by the last stage from the V40 collection, which in turn
        ''' came from the V23 collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection
            Dim objDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection

            objDestV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            objDest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(objDestV23)
            destList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection(objDest)

            Return destList
        End Function

        ''' <summary>
        ''' Both intermediate collections are built in full before the final stage moves entries
        ''' into destList at intStartIndex. The end index returned is the one the V40-to-V322 stage
        ''' reports.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim objDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
            Dim intEndIndex As Integer

            objDestV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            objDest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(objDestV23)
            intEndIndex = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection(objDest, destList, intStartIndex)

            Return intEndIndex
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr
            Dim objDestV322 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            Dim objDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr

            ' The two earlier stages get Nothing as their destination, so the caller's dest is not
            ' passed to them and reaches only the V322 step.
            objDestV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr))
            objDest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(objDestV23, CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr))
            objDestV322 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem(objDest, dest)

            Return objDestV322
        End Function
    End Class
End Namespace
