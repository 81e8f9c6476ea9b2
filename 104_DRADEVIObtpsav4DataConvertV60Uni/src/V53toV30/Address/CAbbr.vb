' Converts address abbreviation entries from the V53 model to the V30 model by two separate
' routes. CreateCollection, MoveCollection and ConvertItem step through V31, using V53toV31 and
' then V31toV30. The Convert overloads copy values directly by reflection onto a defaulted V30
' object and then map the edit flag. The two routes share no state.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V53toV30.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As V53.Device.Address.CAbbrCollection) As V3.DataObjectV30.Device.Address.CAbbrCollection
        Dim listV31 As V3.DataObjectV31.Device.Address.CAbbrCollection = V53toV31.Address.CAbbr.CreateCollection(sourceList)
        'CommonConvert
        Return V31toV30.Address.CAbbr.CreateCollection(listV31)
    End Function

    ''' <summary>
    ''' The whole source list is converted to V31 first. destList and intStartIndex are then passed
    ''' to the V31toV30 MoveCollection, whose Integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V53.Device.Address.CAbbrCollection, ByRef destList As V3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim multiDataV31 As V3.DataObjectV31.Device.Address.CAbbrCollection
        multiDataV31 = V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Return V31toV30.Address.CAbbr.MoveCollection(multiDataV31, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As V53.Device.Address.CAbbr, ByRef dest As V3.DataObjectV30.Device.Address.CAbbr) As V3.DataObjectV30.Device.Address.CAbbr
        Dim item As V3.DataObjectV31.Device.Address.CAbbr = V53toV31.Address.CAbbr.ConvertItem(source, Nothing)
        Dim V30Item As V3.DataObjectV30.Device.Address.CAbbr = V31toV30.Address.CAbbr.ConvertItem(item, dest)
        Return V30Item
    End Function

    ''' <summary>
    ''' Builds a new V30 collection with one converted entry per source entry, in source order; an
    ''' empty source yields an empty collection.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As V53.Device.Address.CAbbrCollection) As V3.DataObjectV30.Device.Address.CAbbrCollection
        Dim destListV30 As New V3.DataObjectV30.Device.Address.CAbbrCollection
        Dim itemV55 As V53.Device.Address.CAbbr
        For Each itemV55 In sourceList
            destListV30.Add(Convert(itemV55))
        Next
        Return destListV30
    End Function

    Public Shared Function Convert(ByVal source As V53.Device.Address.CAbbr) As V3.DataObjectV30.Device.Address.CAbbr
        Dim objDest As Object
        Dim destV30 As New V3.DataObjectV30.Device.Address.CAbbr
        ' Defaults are set before the reflection copy, so any property the transfer does not write
        ' keeps its default value.
        destV30.SetDefault(True)
        objDest = destV30

        'VersionConvert
        CTransferByReflection.Transfer(source, objDest)

        'CommonConvert
        destV30.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return destV30
    End Function

End Class
End Namespace
