' Converts V4.01 address entry collections and single entries into the V23 shape in two hops.
' V401toV40 builds a V4.0 form, and V40toV23 turns that into the result. No state is kept between
' calls.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports Dst = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports Last = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23

Namespace V401toV23.Address
    ''' <summary>V4.01 address entries to V23 through V4.0.</summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As V401.Address.CAbbrCollection) As Dst.Address.CAbbrCollection
            Return Last.Address.CAbbr.CreateCollection(Own.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V401.Address.CAbbrCollection, ByRef destList As Dst.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The source list becomes a complete V4.0 collection before the move, so destList and
            ' the returned integer depend only on the V40toV23 stage.
            Return Last.Address.CAbbr.MoveCollection(Own.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As V401.Address.CAbbr, ByRef dest As Dst.Address.CAbbr) As Dst.Address.CAbbr
            Return Last.Address.CAbbr.ConvertItem(Own.Address.CAbbr.ConvertItem(source, New V40.Address.CAbbr), dest)
        End Function

    End Class
End Namespace
