' Converts abbreviated address entries from V53 to V30 along two separate routes.
' CreateCollection, MoveCollection and ConvertItem chain through V31, going from V53 to V31 and
' then from V31 to V30. The Convert overloads skip V31 and copy fields directly by reflection. A
' change to the mapping may need to be made on both routes.
Imports System

Namespace V53toV30.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim paramV311 As v3.DataObjectV31.Device.Address.CAbbrCollection = V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Dim returnV30 As v3.DataObjectV30.Device.Address.CAbbrCollection = V31toV30.Address.CAbbr.CreateCollection(paramV311)
        Return returnV30
    End Function


    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim paramV311 As v3.DataObjectV31.Device.Address.CAbbrCollection = V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Dim returnV30 As Integer = V31toV30.Address.CAbbr.MoveCollection(paramV311, destList, intStartIndex)

        Return returnV30

    End Function

    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        Dim paramV311 As v3.DataObjectV31.Device.Address.CAbbr = V53toV31.Address.CAbbr.ConvertItem(source, Nothing)
        Dim returnV30 As v3.DataObjectV30.Device.Address.CAbbr = V31toV30.Address.CAbbr.ConvertItem(paramV311, dest)
        Return returnV30

    End Function


    ''' <summary>
    ''' Converts each element with the item overload, in source order. An empty list yields an empty
    ''' V30 collection, and a Nothing list makes For Each throw.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection

        Dim returnList As New v3.DataObjectV30.Device.Address.CAbbrCollection()
        Dim source As v4.DataObjectV53.Device.Address.CAbbr
        For Each source In sourceList
            returnList.Add(Convert(source))
        Next
        Return returnList
    End Function

    Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        Dim returnValue As Object
        Dim returnData As New v3.DataObjectV30.Device.Address.CAbbr()
        ' Defaults are applied before the reflection copy so they cannot overwrite values copied
        ' from source.
        returnData.SetDefault(True)
        ' returnValue refers to the same instance as returnData, so changes Transfer makes to that
        ' object appear in what is returned.
        returnValue = returnData
        Call CTransferByReflection.Transfer(source, returnValue)
        ' Set after the transfer so that the mapped edit flag replaces whatever the reflection
        ' copy put there.
        returnData.EditFlag = V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)


        Return returnData
    End Function

End Class
End Namespace
