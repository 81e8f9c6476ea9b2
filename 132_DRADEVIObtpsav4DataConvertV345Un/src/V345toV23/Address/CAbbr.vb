' Converts V345 address abbreviation entries and collections to V23 form in two stages. The
' V345toV30 converter runs first, and its result is passed to the V30toV23 converter, whose output
' is returned.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV23.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection

            Return UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.V345toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection, _
                                               ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, _
                                               ByVal intStartIndex As Integer) As Integer

            ' A V30 collection is built fresh from sourceList. The V30toV23 MoveCollection then
            ' stores it into destList starting at intStartIndex, and the count it reports is
            ' returned.
            Return UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(UnityToUnity.V345toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.Address.CAbbr, ByRef dest As V2.DataObjectV23.Device.Address.CAbbr) As V2.DataObjectV23.Device.Address.CAbbr

            ' The V30 stage is given Nothing as its target; only the V23 stage receives dest.
            Return UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(UnityToUnity.V345toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)

        End Function
    End Class
End Namespace
