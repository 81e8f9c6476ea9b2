' Converts V3.0 address abbreviation data to V3.4.5 by chaining three existing steps: V3.0 to
' V4.0, then V4.0 to V5.3, then V5.3 to V3.4.5. Each method nests the calls, so the innermost
' stage runs first and its output feeds the next.
Imports Src = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV53
Imports ToV345 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV345
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V30toV345.Address
    ''' <summary>V3.0 to V3.4.5: Abbr through V30toV40, V40toV53, V53toV345.</summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As Src.Address.CAbbrCollection) As Dst.Address.CAbbrCollection
            Return ToV345.Address.CAbbr.CreateCollection(ToV53.Address.CAbbr.CreateCollection(ToV40.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.Address.CAbbrCollection, ByRef destList As Dst.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The first two stages build complete intermediate collections from the whole source.
            ' Only then does the last stage move the result into destList at intStartIndex, so the
            ' index and the returned Integer concern only that final step.
            Return ToV345.Address.CAbbr.MoveCollection(ToV53.Address.CAbbr.CreateCollection(ToV40.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As Src.Address.CAbbr, ByRef dest As Dst.Address.CAbbr) As Dst.Address.CAbbr
            ' The new V4.0 and V5.3 objects are temporary and are discarded after the next stage
            ' has consumed them.
            Return ToV345.Address.CAbbr.ConvertItem(ToV53.Address.CAbbr.ConvertItem(ToV40.Address.CAbbr.ConvertItem(source, New ToV40Obj.Address.CAbbr), New ToV53Obj.Address.CAbbr), dest)
        End Function

    End Class
End Namespace
