' Converts V53 abbreviation entries and collections to V30. CreateCollection, MoveCollection and
' ConvertItem go through V31 by chaining two converters. The Convert overloads instead map V53
' straight to V30 by reflection and then remap the edit flag.
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V53toV30.Address
Public Class CAbbr
#Region "CreateCollection"
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection

        Return V31toV30.Address.CAbbr.CreateCollection(V53toV31.Address.CAbbr.CreateCollection(sourceList))


    End Function

    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        Return V31toV30.Address.CAbbr.MoveCollection(V53toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
    End Function
#End Region
#Region "ConvertItem"
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr

        Return V31toV30.Address.CAbbr.ConvertItem(V53toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function
#End Region
    ''' <summary>
    ''' Converts each item in order into a new list. An empty source gives an empty list, and a
    ''' Nothing source fails in For Each.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
        Dim list As New DataObjectV30.Device.Address.CAbbrCollection
        For Each item As DataObjectV53.Device.Address.CAbbr In sourceList
            list.Add(Convert(item))
        Next
        Return list
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        Dim obj As Object
        Dim dest As New DataObjectV30.Device.Address.CAbbr
        ' Defaults are set before the transfer, so anything the reflection copy does not write
        ' keeps the value SetDefault gave it.
        dest.SetDefault(True)
        obj = dest
        CTransferByReflection.Transfer(source, obj)
        ' The edit flag is written after the transfer, so the value mapped by GetEditFlag replaces
        ' whatever the reflection copy put there.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
