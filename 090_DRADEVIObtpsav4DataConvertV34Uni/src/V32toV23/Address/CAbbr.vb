' Converts address abbreviation entries and their collections from the V32 model to V23 in two
' steps: V32 to V30, then V30 to V23.
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V32toV23.Address

    Public Class CAbbr
        ' CAbbrCollection
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection

            Return V30toV23.Address.CAbbr.CreateCollection(V32toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function
        ' CAbbrCollection
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Builds a V30 collection from the source first. The V30-to-V23 step then moves it
            ' into destList from intStartIndex, and that step's Integer is returned.
            Return V30toV23.Address.CAbbr.MoveCollection(V32toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ' CAbbr
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr

            ' The V32-to-V30 step gets Nothing as its destination; only the caller's dest reaches
            ' the second step.
            Return V30toV23.Address.CAbbr.ConvertItem(V32toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)

        End Function

    End Class

End Namespace
