' Converts V3.4.5 abbreviation data to V3.2.2 by running V345toV53, then V53toV40, then the
' V40toV322 step from the V3.2.2 converter library. The innermost call runs first in each method,
' and the intermediate data is not kept.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV40
Imports ToV322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V345toV322.Address
    ''' <summary>V3.4.5 to V3.2.2: Abbr through V345toV53, V53toV40, V40toV322.</summary>
    Public Class CAbbr

        ''' <summary>
        ''' Each step returns a new collection, and the V3.2.2 collection from the last step is the
        ''' result.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Src.Address.CAbbrCollection) As Dst.Address.CAbbrCollection
            Return ToV322.Address.CAbbr.CreateCollection(ToV40.Address.CAbbr.CreateCollection(ToV53.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' Only the V40toV322 step moves items into destList starting at intStartIndex. Its Integer
        ''' result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Src.Address.CAbbrCollection, ByRef destList As Dst.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return ToV322.Address.CAbbr.MoveCollection(ToV40.Address.CAbbr.CreateCollection(ToV53.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' New V5.3 and V4.0 abbreviations receive the first two steps, and only the caller's dest
        ''' is given to the V40toV322 step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Src.Address.CAbbr, ByRef dest As Dst.Address.CAbbr) As Dst.Address.CAbbr
            Return ToV322.Address.CAbbr.ConvertItem(ToV40.Address.CAbbr.ConvertItem(ToV53.Address.CAbbr.ConvertItem(source, New ToV53Obj.Address.CAbbr), New ToV40Obj.Address.CAbbr), dest)
        End Function

    End Class
End Namespace
