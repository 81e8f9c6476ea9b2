' Converts V50 group abbreviated address entries to V611, singly or as a whole collection in
' source order. Each item starts from V611 defaults, then takes the group number, name, send
' group, member list, model and licence settings, and the edit flag is mapped last.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V50toV611.Common

Namespace V50toV611.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CGroupAbbrCollection) As DataObjectV611.Device.Address.CGroupAbbrCollection
        Dim destList As New DataObjectV611.Device.Address.CGroupAbbrCollection()
        For Each source As DataObjectV50.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CGroupAbbr) As DataObjectV611.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV611.Device.Address.CGroupAbbr()
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A fresh member list replaces the defaulted one, and each member number is appended in
        ' source order, so duplicates are kept as they are.
        dest.AbbrNoList = New DataObjectV611.Device.Address.Parameter.CAbbrNoList()
        Dim intID As String
        For Each intID In source.AbbrNoList
            dest.AbbrNoList.Add(intID)
        Next intID
        dest.Model = source.Model
        '20130920 Add Start
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        '20130920 Add E n d

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
