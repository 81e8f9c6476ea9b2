' Converts V2.0 address abbreviation data to V3.2 in three stages: V2.0 to V2.3, then V2.3 to
' V3.0, then V3.0 to V3.2. Only the last stage receives the caller's destination.
Imports v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace V20toV32.Address
    Public Class CAbbr
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v32.Address.CAbbrCollection
            Return V30toV32.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v32.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Both earlier stages build whole collections. The V3.0-to-V3.2 MoveCollection then
            ' copies into destList starting at intStartIndex and returns its Integer result.
            Return V30toV32.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As v32.Address.CAbbr) As v32.Address.CAbbr
            Return V30toV32.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
