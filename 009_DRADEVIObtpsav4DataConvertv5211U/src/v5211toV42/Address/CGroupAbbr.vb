' Converts group abbreviation entries from v5211 to v42, one for one and in order. Each result
' starts from v42 defaults; the group number, name, send group, member number list and model are
' then copied by hand, and the edit flag is mapped through CCommon.GetEditFlag.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV42.Common

Namespace v5211toV42.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As DataObjectV42.Device.Address.CGroupAbbrCollection
        Dim destList As New DataObjectV42.Device.Address.CGroupAbbrCollection()
        For Each item As DataObjectV5211.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(item))
        Next
        Return destList
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV42.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV42.Device.Address.CGroupAbbr
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new list is filled entry by entry, so dest never shares the source's list and the
        ' member order is kept.
        dest.AbbrNoList = New DataObjectV42.Device.Address.Parameter.CAbbrNoList()
        For Each abbrNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(abbrNo)
        Next

        dest.Model = source.Model
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
