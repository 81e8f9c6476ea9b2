' Converts V5211 group abbreviation entries to V401 ones by copying fields by hand. The list
' overload calls the single-item overload once per entry, in order. Each result starts from
' SetDefault(True); the group number, name, send group, member numbers and model are then copied,
' and the edit flag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV401.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address

Namespace v5211toV401.Address
Public Class CGroupAbbr

#Region "核コンバータ"
    Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As DataObjectV401.Device.Address.CGroupAbbrCollection
        Dim Destlist As New DataObjectV401.Device.Address.CGroupAbbrCollection()
        For Each source As DataObjectV5211.Device.Address.CGroupAbbr In sourceList

            Destlist.Add(Convert(source))

        Next

        Return Destlist
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV401.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV401.Device.Address.CGroupAbbr()
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' The member list is a new V401 list filled one number at a time in source order, so it
        ' does not share the source's list object.
        dest.AbbrNoList = New DataObjectV401.Device.Address.Parameter.CAbbrNoList()
        For Each strNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(strNo)
        Next
        dest.Model = source.Model
        dest.EditFlag = v5211toV401.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest

    End Function

#End Region
End Class
End Namespace
