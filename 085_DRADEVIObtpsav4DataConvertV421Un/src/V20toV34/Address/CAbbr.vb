' Converts v2 address abbreviation collections and single entries into V34 objects by nesting
' three converters: V20toV23, then V23toV30, then V30toV34. Each stage's result is the next
' stage's input. The intermediate stages get Nothing as their destination, and their results are
' not kept. Only the V30toV34 stage receives the caller's destination list, item or start index.
Imports SOURCEPARAM=DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DEST=DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DESTPARAM= DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports SOURCE=DRADEVIO.bt.psa.v2.DataObject.Device.Address

Namespace V20toV34.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As SOURCE.CAbbrCollection) As DEST.CAbbrCollection

            ' No destination exists at any stage; the returned V34 collection is the one the final
            ' stage builds from the V30 collection.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As SOURCE.CAbbrCollection, ByRef destList As DEST.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Two CreateCollection calls bring the source up to V30 first. Then the V30toV34
            ' MoveCollection alone gets destList and intStartIndex, and its Integer result is
            ' returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As SOURCE.CAbbr, ByRef dest As DEST.CAbbr) As DEST.CAbbr
            ' The caller's dest is passed only to the final stage; the earlier stages work on
            ' Nothing destinations.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

        End Function
    End Class
End Namespace
