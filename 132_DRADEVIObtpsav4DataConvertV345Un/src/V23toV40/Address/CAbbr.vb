' Converts V23 address abbreviation data to V40 by chaining two converters. Each method first runs
' the V23toV30 converter to build a V30 intermediate, then passes it to the matching V30toV40
' method, so the V40 result depends on both steps.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV40.Address

#Region "CAbbr"

    Public Class CAbbr
        Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection

            Dim destList As DataObjectV40.Device.Address.CAbbrCollection = V30toV40.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList))

            Return destList

        End Function

        ''' <summary>
        ''' The whole V30 collection is built first, then the V30toV40 step writes into destList
        ''' from intStartIndex, and the end index it returns is passed back unchanged.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intEndIndex As Integer
            Dim list As DataObjectV30.Device.Address.CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(sourceList)

            intEndIndex = V30toV40.Address.CAbbr.MoveCollection(list, destList, intStartIndex)

            Return intEndIndex
        End Function

        Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr, _
                          ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr

            ' Nothing is given as the V30 destination, so the caller's dest takes part only in the
            ' V40 step.
            Dim abbr As DataObjectV30.Device.Address.CAbbr = V23toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Dim abbr40 As DataObjectV40.Device.Address.CAbbr
            abbr40 = V30toV40.Address.CAbbr.ConvertItem(abbr, dest)

            Return abbr40

        End Function

    End Class
#End Region
End Namespace
