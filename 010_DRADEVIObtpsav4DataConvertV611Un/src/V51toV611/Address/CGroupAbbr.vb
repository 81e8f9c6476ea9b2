' Converts V51 group abbreviated-address entries, singly or as a whole collection, into V611 ones.
' Each starts from SetDefault(True) defaults and is then copied field by field. The collection
' overload converts every item in source order without filtering.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V51toV611.Common

Namespace V51toV611.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CGroupAbbrCollection) As DataObjectV611.Device.Address.CGroupAbbrCollection
            Dim target As New DataObjectV611.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV51.Device.Address.CGroupAbbr In sourceList
                target.Add(Convert(source))
            Next
            Return target
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CGroupAbbr) As DataObjectV611.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV611.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' The list is replaced before copying, so it holds exactly the source numbers in
            ' source order, duplicates included, with no default entries mixed in.
            dest.AbbrNoList = New DataObjectV611.Device.Address.Parameter.CAbbrNoList
            For Each str As String In source.AbbrNoList
                dest.AbbrNoList.Add(str)

            Next
            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence fields are copied from the source
            ' into dest's existing ReferLicence.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
