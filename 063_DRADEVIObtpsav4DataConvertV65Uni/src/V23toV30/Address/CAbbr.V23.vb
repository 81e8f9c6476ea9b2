' Forwards the v2.3 abbreviation conversions (collection creation, collection move and single
' item) unchanged to the same-named methods of the v3.0 library's V23toV30 Address converter,
' adding no logic of its own.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports v330 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.common.Define

Namespace V23toV30.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The fully qualified name is needed because the bare name CAbbr resolves to this
            ' class, and calling it would recurse without end.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v330.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is passed through ByRef, so a reassignment by the target reaches the
            ' caller, and the Integer result is returned unchanged.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
