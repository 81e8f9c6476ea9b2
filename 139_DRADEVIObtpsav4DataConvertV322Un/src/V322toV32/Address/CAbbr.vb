' Brings V3.2.2 address-book entries to the V3.2 form by chaining two static converters and holds
' no state. The item and collection methods rely on the hand-written V322toV40 ConvertItem. The
' two Convert overloads rely on the reflection-based V322toV40 Convert, so the same entry may come
' out differently depending on which family a caller uses.
Imports DRADEVIO.bt.psa.v3

Namespace V322toV32.Address
    ''' <summary>
    ''' V3.2.2 data reaches V3.2 through V4.0: the V322toV40 step, then the V40toV32 step of DataConvertV40.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Every source entry is converted through CreateCollection before the V40toV32 move,
            ' and the V322toV40 step applies no edit-flag filter. So which entries land in
            ' destList, and the count returned, come from the second call.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
            ' The first call gets Nothing and so always starts from a new V4.0 entry. dest, being
            ' ByRef, reaches only the second call.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
            ' The list overload converts entry by entry along the reflection path, not through
            ' CreateCollection.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CAbbr.Convert(source))
        End Function
    End Class
End Namespace
