' Converts V23 address-book abbreviation entries, singly or as collections, into V613 objects. It
' runs the v3 V23-to-V30 converter and feeds its output to the v4 V30-to-V613 converter, with no
' mapping logic of its own.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address

Namespace V23toV613.Address

    Public Class CAbbr
        '外部公開メソッド
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV613.Device.Address.CAbbrCollection
            ' The new V613 collection is built from a fully converted V30 intermediate, so every
            ' source item passes through V30 form first.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DataObjectV613.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Items land in destList from intStartIndex, and the Integer comes straight from the
            ' second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr, ByRef dest As DataObjectV613.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

    End Class

End Namespace
