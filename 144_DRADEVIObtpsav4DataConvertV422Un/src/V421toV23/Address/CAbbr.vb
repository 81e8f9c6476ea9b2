' Converts v4.21 address abbreviation entries and collections to v2.3 in two steps. The V421toV30
' converter produces a v3.0 object, which the V30toV23 converter of the v3 library turns into the
' returned v2.3 value.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Namespace V421toV23.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) As CAbbrCollection
        Dim returnValue As v3.DataObjectV30.Device.Address.CAbbrCollection = V421toV30.Address.CAbbr.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(returnValue)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' The entire source list is converted before any item is placed. destList and
        ' intStartIndex are used only by the V30toV23 step, whose Integer result is returned.
        Dim returnValue As v3.DataObjectV30.Device.Address.CAbbrCollection = V421toV30.Address.CAbbr.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(returnValue, destList, intStartIndex)

    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
        ' The v3.0 intermediate is requested with Nothing as destination. The ByRef dest goes
        ' straight to the final step.
        Dim returnValue As v3.DataObjectV30.Device.Address.CAbbr = v4.DataConvertV422.UnityToUnity.V421toV30.Address.CAbbr.ConvertItem(source, Nothing)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(returnValue, dest)
    End Function
End Class
End Namespace
