' Converts V322 abbreviation data to the V4.1 object model in two steps. It goes through the
' V322toV40 converter from the DataConvertV322 library, then the V40toV41 converter. The V40
' object is created here only as an intermediate and is dropped once the second step returns.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40
Imports ToV41 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V322toV41.Address
    ''' <summary>V322 to V4.1: Abbr through V322toV40, V40toV41.</summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As Src.Address.CAbbrCollection) As Dst.Address.CAbbrCollection
            Return ToV41.Address.CAbbr.CreateCollection(ToV40.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' Moving works by first building a complete V40 collection. The V40toV41 stage then places
        ''' it into destList from intStartIndex and returns the integer given back.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Src.Address.CAbbrCollection, ByRef destList As Dst.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return ToV41.Address.CAbbr.MoveCollection(ToV40.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As Src.Address.CAbbr, ByRef dest As Dst.Address.CAbbr) As Dst.Address.CAbbr
            Return ToV41.Address.CAbbr.ConvertItem(ToV40.Address.CAbbr.ConvertItem(source, New ToV40Obj.Address.CAbbr), dest)
        End Function

    End Class
End Namespace
