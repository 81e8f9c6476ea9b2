' Converts V4.01 address abbreviations to V3.1 in two steps, V401toV40 and then V40toV31, creating
' the V4.0 intermediates inside each call.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Dst = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports ToV31 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V401toV31.Address
    ''' <summary>V4.01 to V3.1: Abbr through V401toV40, V40toV31.</summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As Src.Address.CAbbrCollection) As Dst.Address.CAbbrCollection
            ' The innermost call runs first, and its V4.0 collection is the input of V40toV31.
            Return ToV31.Address.CAbbr.CreateCollection(ToV40.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.Address.CAbbrCollection, ByRef destList As Dst.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Only V40toV31 writes into destList; the full source is converted to V4.0 first.
            Return ToV31.Address.CAbbr.MoveCollection(ToV40.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As Src.Address.CAbbr, ByRef dest As Dst.Address.CAbbr) As Dst.Address.CAbbr
            ' The new V4.0 CAbbr receives the first step's output, and the caller's ByRef dest
            ' goes to the V3.1 step.
            Return ToV31.Address.CAbbr.ConvertItem(ToV40.Address.CAbbr.ConvertItem(source, New ToV40Obj.Address.CAbbr), dest)
        End Function

    End Class
End Namespace
