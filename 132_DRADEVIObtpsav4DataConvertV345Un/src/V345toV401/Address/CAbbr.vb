' Converts V3.4.5 CAbbr entries to V4.01 through V345toV53 and then V53toV401, taking the second
' stage from the V401 converter library rather than the V345 one.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV401 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV401
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V345toV401.Address
    ''' <summary>V3.4.5 to V4.01: Abbr through V345toV53, V53toV401.</summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As Src.Address.CAbbrCollection) As Dst.Address.CAbbrCollection
            Return ToV401.Address.CAbbr.CreateCollection(ToV53.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Src.Address.CAbbrCollection, ByRef destList As Dst.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Entries whose send mode is None or NotRegistered are dropped by
            ' V345toV53.CreateCollection before the V53toV401 stage merges into destList.
            Return ToV401.Address.CAbbr.MoveCollection(ToV53.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As Src.Address.CAbbr, ByRef dest As Dst.Address.CAbbr) As Dst.Address.CAbbr
            ' A new V5.3 CAbbr is the intermediate target for this call only.
            Return ToV401.Address.CAbbr.ConvertItem(ToV53.Address.CAbbr.ConvertItem(source, New ToV53Obj.Address.CAbbr), dest)
        End Function

    End Class
End Namespace
