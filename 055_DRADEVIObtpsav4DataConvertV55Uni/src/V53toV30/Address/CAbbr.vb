' Converts address book abbreviations, group abbreviations and program keys from V53 to V30. Most
' methods pass through V31, using the v31Adr alias: a V53 to V31 converter is chained with a V31
' to V30 one, and the V31 objects exist only as intermediates. The two CAbbr.Convert overloads are
' the exception. They go straight from V53 to V30 by copying matching members through reflection
' onto a defaulted object, then map the edit flag separately.
Imports System.Text
Imports System.Xml.Serialization
Imports v31Adr = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address

Namespace V53toV30.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim val31 As v31Adr.CAbbrCollection = V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Return V31toV30.Address.CAbbr.CreateCollection(val31)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' The whole source list is converted to V31 first. intStartIndex and the integer result
        ' are handled by the V31 to V30 MoveCollection, and destList is ByRef, so that step may
        ' replace the caller's collection.
        Dim val31 As v31Adr.CAbbrCollection = V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Return V31toV30.Address.CAbbr.MoveCollection(val31, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        Dim val31 As v31Adr.CAbbr = Nothing
        val31 = V53toV31.Address.CAbbr.ConvertItem(source, val31)
        Return V31toV30.Address.CAbbr.ConvertItem(val31, dest)
    End Function

    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim destList As New v3.DataObjectV30.Device.Address.CAbbrCollection

        ' One destination entry is added per source entry, in source order; an empty source list
        ' yields an empty collection.
        For Each source As v4.DataObjectV53.Device.Address.CAbbr In sourceList
            destList.Add(CAbbr.Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        Dim objDest As Object
        Dim dest As New v3.DataObjectV30.Device.Address.CAbbr
        ' Defaults are set before the reflection copy, so members the copy does not fill keep
        ' their default values.
        dest.SetDefault(True)
        objDest = dest

        ' The method returns dest rather than objDest, so the result is always the instance
        ' created above, carrying whatever members the transfer set on it.
        CTransferByReflection.Transfer(source, objDest)

        ' EditFlag is assigned after the transfer, so the value mapped by GetEditFlag overrides
        ' whatever the reflection copy put there.
        dest.EditFlag = V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
End Class

Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim v31 As New v31Adr.CGroupAbbrCollection
        v31 = V53toV31.Address.CGroupAbbr.Convert(sourceList)
        Return V31toV30.Address.CGroupAbbr.Convert(v31)
    End Function

    Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
        Dim v31 As v31Adr.CGroupAbbr = V53toV31.Address.CGroupAbbr.Convert(source)
        Return V31toV30.Address.CGroupAbbr.Convert(v31)
    End Function
End Class

Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
        Dim v31 As New v31Adr.CProgramKeyCollection
        v31 = V53toV31.Address.CProgramKey.Convert(sourceList)
        Return V31toV30.Address.CProgramKey.Convert(v31)
    End Function

    Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
        Dim v31 As v31Adr.CProgramKey = V53toV31.Address.CProgramKey.Convert(source)
        Return V31toV30.Address.CProgramKey.Convert(v31)
    End Function
End Class
End Namespace
