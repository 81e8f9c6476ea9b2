' Converts V42 CProgramKey objects, singly or as a collection, to V30 by chaining two existing
' converters through the V31 types. The class adds no mapping of its own.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV30.Address

    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As V42.Device.Address.CProgramKeyCollection) As V30.Device.Address.CProgramKeyCollection
            Dim programKeyCollV30 As V30.Device.Address.CProgramKeyCollection
            Dim programKeyCollV31 As New V31.Device.Address.CProgramKeyCollection
            programKeyCollV31 = V42toV31.Address.CProgramKey.Convert(sourceList)
            ' The collection is handed as a whole to each step rather than converted item by item
            ' here, so the resulting order and count are decided by those converters.
            programKeyCollV30 = V31toV30.Address.CProgramKey.Convert(programKeyCollV31)
            Return programKeyCollV30
        End Function

        Public Shared Function Convert(ByVal source As V42.Device.Address.CProgramKey) As V30.Device.Address.CProgramKey
            Dim programKeyV30 As V30.Device.Address.CProgramKey
            Dim programKeyV31 As V31.Device.Address.CProgramKey
            programKeyV31 = V42toV31.Address.CProgramKey.Convert(source)
            programKeyV30 = V31toV30.Address.CProgramKey.Convert(programKeyV31)
            Return programKeyV30
        End Function

    End Class

End Namespace
