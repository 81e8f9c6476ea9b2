' Converts V23 address-abbreviation data straight to V401 with no intermediate version. Every
' method forwards its arguments unchanged to the V23-to-V401 class of the V401 converter library
' and returns that call's result. The import lets the short CAbbrCollection name mean the V401
' collection type. No state is kept.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address

Namespace V23toV401.Address

Public Class CAbbr

#Region " CreateCollection "
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As CAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.CreateCollection(sourceList)
    End Function
#End Region

#Region " MoveCollection "
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' destList is forwarded ByRef, so the delegated call may replace the caller's collection.
        ' The Integer it returns comes back unchanged.
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function
#End Region

#Region " ConvertItem "
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.ConvertItem(source, dest)
    End Function
#End Region

End Class

End Namespace
