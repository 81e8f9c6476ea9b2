' Holds no conversion logic of its own: each method hands the source to the V23toV40 converter and
' then gives that result to the V40toV401 converter. A change in either step flows straight
' through to callers here.
Imports Src = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports First = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV40

Namespace V23toV401.Address
    ''' <summary>V23 address entries to V4.01 through V4.0.</summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As Src.Address.CAbbrCollection) As V401.Address.CAbbrCollection
            Return Own.Address.CAbbr.CreateCollection(First.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.Address.CAbbrCollection, ByRef destList As V401.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list becomes a V4.0 collection first, which is then moved into
            ' destList from intStartIndex. The Integer returned comes from the V40toV401
            ' MoveCollection unchanged.
            Return Own.Address.CAbbr.MoveCollection(First.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As Src.Address.CAbbr, ByRef dest As V401.Address.CAbbr) As V401.Address.CAbbr
            ' A fresh V4.0 entry is made on each call as the intermediate, and dest is passed only
            ' to the last step.
            Return Own.Address.CAbbr.ConvertItem(First.Address.CAbbr.ConvertItem(source, New V40.Address.CAbbr), dest)
        End Function

    End Class
End Namespace
