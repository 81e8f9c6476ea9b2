' Converts abbreviated address entries from the V5211 objects to V30 in two ways.
' CreateCollection, MoveCollection and ConvertItem go through V31, converting V5211 to V31 and
' then V31 to V30. The Convert overloads instead build V30 objects directly with
' CTransferByReflection.Transfer. The collection Convert calls the item Convert for each entry, so
' both follow the same order: defaults, then transfer, then edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace v5211toV30.Address
Public Class CAbbr

#Region " Convert Collection "
    ''' <summary>
    ''' Convert from the unity's CAbbrCollection DataObjectV5211 structure to CAbbrCollection DataObjectV30 structure
    ''' </summary>
    ''' <param name="sourceList">The unity's CAbbrCollection need to be convert</param>
    ''' <returns>The CAbbrCollection DataObjectV30 structure</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim objV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
        'convert to Version 31
        objV31 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV31.Address.CAbbr.CreateCollection(sourceList)
        ' The V31 collection exists only for this call; the V30 result is whatever the V31-to-V30
        ' converter returns.
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(objV31)
    End Function

    ''' <summary>
    ''' Convert from the unity's CAbbrCollection DataObjectV5211 structure into an existing CAbbrCollection DataObjectV30 structure
    ''' </summary>
    ''' <param name="sourceList">The unity's CAbbrCollection need to be convert</param>
    ''' <returns>The result of moving the items into the CAbbrCollection DataObjectV30 structure</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim objV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
        'convert to Version 31
        objV31 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV31.Address.CAbbr.CreateCollection(sourceList)
        ' The whole source is converted to V31 before destList is touched, so an exception in the
        ' first stage leaves destList unchanged; the Integer comes from the V31-to-V30
        ' MoveCollection.
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(objV31, destList, intStartIndex)
    End Function
#End Region

#Region " Convert Object "
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        Dim objV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
        'convert to Version 31
        objV31 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV31.Address.CAbbr.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(objV31, dest)
    End Function

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
        ' Items keep source order; an empty list gives an empty V30 collection, and a sourceList
        ' of Nothing makes For Each throw NullReferenceException.
        For Each sourceItem In sourceList
            destList.Add(Convert(sourceItem))
        Next
        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        Dim objTemp As Object
        Dim dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        ' Defaults are set before the transfer, so any member the transfer writes replaces its
        ' default and members it leaves alone keep the default.
        dest.SetDefault(True)
        objTemp = dest
        ' The returned object is dest itself; objTemp is only the Object-typed handle given to
        ' Transfer, and an object Transfer might put into objTemp in its place is not returned.
        CTransferByReflection.Transfer(source, objTemp)
        ' EditFlag is set last, so the value from GetEditFlag replaces whatever the transfer wrote
        ' into it.
        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
#End Region

End Class
End Namespace
