' Converts V41 CGroupAbbr entries and collections into V612 ones by copying each field by hand
' onto an object first prepared with SetDefault(True), keeping collection order and count.
Namespace V41toV612.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CGroupAbbrCollection) As DataObjectV612.Device.Address.CGroupAbbrCollection
            Dim returnValue As New DataObjectV612.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV41.Device.Address.CGroupAbbr In sourceList
                returnValue.Add(CGroupAbbr.Convert(source))
            Next

            Return returnValue
        End Function

        'ロジックが違うため転換処理にて対応
        Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CGroupAbbr) As DataObjectV612.Device.Address.CGroupAbbr
            Dim returnValue As New DataObjectV612.Device.Address.CGroupAbbr
            returnValue.SetDefault(True)
            returnValue.GroupAbbrNo = source.GroupAbbrNo
            returnValue.Name = source.Name
            returnValue.SendGroup = source.SendGroup
            ' The list is replaced with a new one and each V41 number string is appended in order,
            ' so an empty source list yields an empty list rather than a default one.
            returnValue.AbbrNoList = New DataObjectV612.Device.Address.Parameter.CAbbrNoList
            For Each itm As String In source.AbbrNoList
                returnValue.AbbrNoList.Add(itm)
            Next
            returnValue.Model = source.Model

            ' All three ReferLicence fields come from the source, unlike CAbbr.ConvertItem, which
            ' fixes the mode and group number.
            returnValue.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            returnValue.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            returnValue.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            returnValue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return returnValue
        End Function

    End Class
End Namespace
