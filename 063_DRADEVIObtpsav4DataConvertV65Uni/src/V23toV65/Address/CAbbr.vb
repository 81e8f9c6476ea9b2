' Converts abbreviated address entries from V23 to V65 by routing each call through V30. The
' V23toV30 converter produces a V30 object, and the V30toV65 converter produces the returned V65
' result. The caller's destination reaches only the second stage.
Imports System.Xml.Serialization

Namespace V23toV65.Address
Public Class CAbbr
    ''' <summary>
    ''' objAbbv23 holds the V30 intermediate collection, not V23 data; the two converter variables
    ''' only give access to their classes' methods.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection
        Dim objAbbv23 As psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim objAbbv30 As psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr
        Dim objAbbv As V30toV65.Address.CAbbr

        objAbbv23 = objAbbv30.CreateCollection(sourceList)
        Return objAbbv.CreateCollection(objAbbv23)
    End Function

    ''' <summary>
    ''' The full source list is converted to V30 before the V30toV65 MoveCollection places it into
    ''' destList from intStartIndex and supplies the returned Integer.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim objAbbv23 As psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim objAbbv30 As psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr
        Dim objAbbv As V30toV65.Address.CAbbr

        objAbbv23 = objAbbv30.CreateCollection(sourceList)
        Return objAbbv.MoveCollection(objAbbv23, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr
        Dim objAbbv23 As psa.v3.DataObjectV30.Device.Address.CAbbr
        Dim objAbbv30 As psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr
        Dim objAbbv As V30toV65.Address.CAbbr

        ' Nothing is given as the V30 destination, so the caller's dest is used only in the V65
        ' step.
        objAbbv23 = objAbbv30.ConvertItem(source, Nothing)
        Return objAbbv.ConvertItem(objAbbv23, dest)
    End Function
End Class
End Namespace
