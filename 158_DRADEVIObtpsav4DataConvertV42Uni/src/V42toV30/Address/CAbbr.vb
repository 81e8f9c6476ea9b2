' Converts V42 CAbbr entries to V30 in two ways. The collection, move and item methods go through
' V31: they call the V42-to-V31 converter and then the V31-to-V30 one. The Convert overloads map
' directly instead: the list overload converts each entry with the item overload, which fills a
' defaulted V30 object by reflection and then sets its edit flag explicitly.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV30.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As V42.Device.Address.CAbbrCollection) As V30.Device.Address.CAbbrCollection
            Dim cAbbrV30Collection As V30.Device.Address.CAbbrCollection
            Dim cAbbrV31Collection As V31.Device.Address.CAbbrCollection
            cAbbrV31Collection = V42toV31.Address.CAbbr.CreateCollection(sourceList)
            cAbbrV30Collection = V31toV30.Address.CAbbr.CreateCollection(cAbbrV31Collection)
            Return cAbbrV30Collection
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As V42.Device.Address.CAbbrCollection, ByRef destList As V30.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim cAbbrV31Collection As V31.Device.Address.CAbbrCollection
            cAbbrV31Collection = V42toV31.Address.CAbbr.CreateCollection(sourceList)
            Return V31toV30.Address.CAbbr.MoveCollection(cAbbrV31Collection, destList, intStartIndex)

        End Function
        Public Shared Function ConvertItem(ByVal source As V42.Device.Address.CAbbr, ByRef dest As V30.Device.Address.CAbbr) As V30.Device.Address.CAbbr
            Dim cAbbrV30 As V30.Device.Address.CAbbr
            Dim cAbbrV31 As V31.Device.Address.CAbbr
            cAbbrV31 = V42toV31.Address.CAbbr.ConvertItem(source, Nothing)
            cAbbrV30 = V31toV30.Address.CAbbr.ConvertItem(cAbbrV31, dest)
            Return cAbbrV30
        End Function
        Public Shared Function Convert(ByVal sourceList As V42.Device.Address.CAbbrCollection) As V30.Device.Address.CAbbrCollection
            Dim destCol As New V30.Device.Address.CAbbrCollection
            ' A Nothing sourceList makes For Each throw, while an empty one yields an empty
            ' collection.
            For Each val As V42.Device.Address.CAbbr In sourceList
                destCol.Add(Convert(val))
            Next
            Return destCol
        End Function

        Public Shared Function Convert(ByVal source As V42.Device.Address.CAbbr) As V30.Device.Address.CAbbr
            Dim dest As New V30.Device.Address.CAbbr
            Dim object1 As Object = dest
            ' Defaults are set before the transfer, so any property the reflection copy does not
            ' fill still has a defined value.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, object1)
            ' EditFlag is written after the transfer, so the value mapped by GetEditFlag replaces
            ' whatever the reflection copy left there.
            dest.EditFlag = V42toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
