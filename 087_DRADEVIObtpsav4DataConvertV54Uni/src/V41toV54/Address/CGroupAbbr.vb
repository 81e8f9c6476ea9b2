Namespace V41toV54.Address
''' <summary>
''' Converts group destinations, each holding a list of destination references. Edit flags go
''' through the shared mapping, so unknown values fall back to the enum default.
''' </summary>
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal Obj As DataObjectV41.Device.Address.CGroupAbbrCollection) As DataObjectV54.Device.Address.CGroupAbbrCollection
        Dim result As New DataObjectV54.Device.Address.CGroupAbbrCollection
        result.EditFlag = Common.CCommon.GetEditFlag(Obj.EditFlag)
        result.IsBeforeUserAuth = Obj.IsBeforeUserAuth
        ' An empty source list gets a fresh collection without entering ConvertList. Either way
        ' the result is a new collection, never the source's.
        If Obj.GroupAbbrItemCollection.Count = 0 Then
            result.GroupAbbrItemCollection = New DataObjectV54.Device.Address.CGroupAbbrItemCollection
        Else
            result.GroupAbbrItemCollection = ConvertList(Obj.GroupAbbrItemCollection)
        End If
        Convert = result
    End Function
    Private Shared Function ConvertList(ByVal ObjList As DataObjectV41.Device.Address.CGroupAbbrItemCollection) As DataObjectV54.Device.Address.CGroupAbbrItemCollection
        Dim result As New DataObjectV54.Device.Address.CGroupAbbrItemCollection
        Dim param As DataObjectV54.Device.Address.CGroupAbbrItem
        Dim i As Integer = 0
        For i = 0 To ObjList.Count - 1
            param = New DataObjectV54.Device.Address.CGroupAbbrItem
            param.EditFlag = Common.CCommon.GetEditFlag(ObjList(i).EditFlag)
            param.IsBeforeUserAuth = ObjList(i).IsBeforeUserAuth
            param.Rank = ObjList(i).Rank
            param.RegistrationNumber = ObjList(i).RegistrationNumber
            param.GroupName = ObjList(i).GroupName
            ' Each group's destination list must be non-Nothing. An empty one becomes a new empty
            ' collection.
            If ObjList(i).DestinationAbbrItemCollection.Count = 0 Then
                param.DestinationAbbrItemCollection = New DataObjectV54.Device.Address.CDestinationAbbrItemCollection
            Else
                param.DestinationAbbrItemCollection = ConvertSubList(ObjList(i).DestinationAbbrItemCollection)
            End If
            result.Add(param)
        Next
        ConvertList = result
    End Function
    Private Shared Function ConvertSubList(ByVal ObjList As DataObjectV41.Device.Address.CDestinationAbbrItemCollection) As DataObjectV54.Device.Address.CDestinationAbbrItemCollection
        Dim result As New DataObjectV54.Device.Address.CDestinationAbbrItemCollection
        Dim param As DataObjectV54.Device.Address.CDestinationAbbrItem
        Dim i As Integer = 0
        For i = 0 To ObjList.Count - 1
            param = New DataObjectV54.Device.Address.CDestinationAbbrItem
            ' Only these two registration fields are copied per destination reference.
            param.DestinationRegistration = ObjList(i).DestinationRegistration
            param.FavoriteRegistration = ObjList(i).FavoriteRegistration
            result.Add(param)
        Next
        ConvertSubList = result
    End Function
End Class
End Namespace
