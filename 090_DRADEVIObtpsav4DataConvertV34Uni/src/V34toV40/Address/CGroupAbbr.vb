' Maps V34 group abbreviated entries to V40 entries, either as a collection, keeping count and
' order, or one entry at a time. Each entry is first given SetDefault(True). Its number, name,
' send group, member list, model and reference licence fields are then copied, and EditFlag is
' mapped through CCommon.GetEditFlag.
Namespace V34toV40.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DataObjectV34.Device.Address.CGroupAbbrCollection) As DataObjectV40.Device.Address.CGroupAbbrCollection
        Dim data As New DataObjectV40.Device.Address.CGroupAbbrCollection

        For Each item As DataObjectV34.Device.Address.CGroupAbbr In sourceList
            data.Add(Convert(item))
        Next item
        Return data
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV34.Device.Address.CGroupAbbr) As DataObjectV40.Device.Address.CGroupAbbr
        Dim data As New DataObjectV40.Device.Address.CGroupAbbr

        data.SetDefault(True)
        data.GroupAbbrNo = source.GroupAbbrNo
        data.Name = source.Name
        data.SendGroup = source.SendGroup
        ' The member list is replaced by a new one and filled in source order, with duplicates
        ' kept.
        data.AbbrNoList = New DataObjectV40.Device.Address.Parameter.CAbbrNoList
        Dim value As String
        For Each value In source.AbbrNoList
            data.AbbrNoList.Add(value)
        Next value


        'V3.O用に内容を追加
        '登録元機種
        data.Model = source.Model

        data.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        'レべル
        data.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        data.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        data.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return data
    End Function
End Class
End Namespace
