Namespace V41toV54.Address
''' <summary>
''' Converts program key entries with their destination lists. Only the collection-level edit flag
''' and before-auth value are mapped. Per item, only number, name and destinations are copied.
''' </summary>
Public Class CProgramKey
    Public Shared Function Convert(ByVal Obj As DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV54.Device.Address.CProgramKeyCollection
        Dim result As New DataObjectV54.Device.Address.CProgramKeyCollection
        result.EditFlag = Common.CCommon.GetEditFlag(Obj.EditFlag)
        result.IsBeforeUserAuth = Obj.IsBeforeUserAuth
        ' An empty list gets a fresh collection rather than going through ConvertList. Either way
        ' the result never refers to the source list.
        If Obj.ProgramKeyItemCollection.Count = 0 Then
            result.ProgramKeyItemCollection = New DataObjectV54.Device.Address.CProgramKeyItemCollection
        Else
            result.ProgramKeyItemCollection = ConvertList(Obj.ProgramKeyItemCollection)
        End If
        Convert = result
    End Function
    Private Shared Function ConvertList(ByVal ObjList As DataObjectV41.Device.Address.CProgramKeyItemCollection) As DataObjectV54.Device.Address.CProgramKeyItemCollection
        Dim result As New DataObjectV54.Device.Address.CProgramKeyItemCollection
        Dim param As DataObjectV54.Device.Address.CProgramKeyItem
        Dim i As Integer = 0
        For i = 0 To ObjList.Count - 1
            param = New DataObjectV54.Device.Address.CProgramKeyItem
            param.RegistrationNumber = ObjList(i).RegistrationNumber
            param.Name = ObjList(i).Name
            If ObjList(i).DestinationCollection.Count = 0 Then
                param.DestinationCollection = New DataObjectV54.Device.Address.CDestinationCollection
            Else
                param.DestinationCollection = ConvertSubList(ObjList(i).DestinationCollection)
            End If
            result.Add(param)
        Next
        ConvertList = result
    End Function
    Private Shared Function ConvertSubList(ByVal ObjList As DataObjectV41.Device.Address.CDestinationCollection) As DataObjectV54.Device.Address.CDestinationCollection
        Dim result As New DataObjectV54.Device.Address.CDestinationCollection
        Dim param As DataObjectV54.Device.Address.CDestination
        Dim i As Integer = 0
        For i = 0 To ObjList.Count - 1
            param = New DataObjectV54.Device.Address.CDestination
            ' Destination and favourite numbers are copied unchanged, so they still refer to the
            ' same registrations after conversion.
            param.DestinationRegistration = ObjList(i).DestinationRegistration
            param.FavoriteRegistration = ObjList(i).FavoriteRegistration
            result.Add(param)
        Next
        ConvertSubList = result
    End Function
End Class
End Namespace
