Imports DRADEVIO.bt.psa.v4

Namespace V511stoV74.Address
''' <summary>
''' Converts address groups by copying each field explicitly.
''' </summary>
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DataObjectV511s.Device.Address.CGroupAbbrCollection) As DataObjectV74.Device.Address.CGroupAbbrCollection
        Dim descList As New DataObjectV74.Device.Address.CGroupAbbrCollection()

        For Each source As DataObjectV511s.Device.Address.CGroupAbbr In sourceList
            descList.Add(CGroupAbbr.Convert(source))
        Next

        Return descList

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr

        Dim dest As New DataObjectV74.Device.Address.CGroupAbbr()
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name

        dest.SendGroup = source.SendGroup

        ' A new list is built so the V74 group does not share a list instance with the source.
        ' Member numbers keep their order, and an empty source list gives an empty list.
        dest.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList()
        For Each no As String In source.AbbrNoList
            dest.AbbrNoList.Add(no)
        Next

        dest.Model = source.Model

        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel

        ' Unlike CAbbr.ConvertItem, the group keeps the source's ReferLicence values unchanged.
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest

    End Function

End Class
End Namespace
