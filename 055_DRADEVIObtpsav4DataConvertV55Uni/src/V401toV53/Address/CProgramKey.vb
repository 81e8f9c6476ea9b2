' Converts V401 CProgramKey entries to V53. Each item starts from a defaulted object, gets its
' matching members through CTransferByReflection, and then gets its edit flag mapped. The list
' overload converts every item in order, with no filtering.
Namespace V401toV53.Address
Public Class CProgramKey
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection
        Dim result As New DataObjectV53.Device.Address.CProgramKeyCollection

        Dim source As DataObjectV401.Device.Address.CProgramKey
        For Each source In sourceList
            result.Add(Convert(source))
        Next

        Return result
    End Function

    Public Overloads Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey
        Dim destObject As Object
        Dim dest As New DataObjectV53.Device.Address.CProgramKey
        dest.SetDefault(True)

        destObject = dest
        CTransferByReflection.Transfer(source, destObject)
        ' The flag is set after the transfer so that the mapped value replaces whatever the
        ' transfer copied.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
