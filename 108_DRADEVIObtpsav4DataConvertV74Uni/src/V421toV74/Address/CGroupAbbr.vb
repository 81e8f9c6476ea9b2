' Converts V421 group-abbreviation entries and their collections into V74 form by explicit field
' copies, without reflection. The collection overload converts every entry in order, with no
' filtering. Each item is reset with SetDefault(True). It then takes its number, name, send group,
' model and refer licence from the source, gets a newly built abbreviation-number list, and
' receives a mapped EditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common


Namespace V421toV74.Address

Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr

        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new CAbbrNoList is built and filled string by string, so the V74 entry does not share
        ' the source's list object. An empty source list leaves it empty.
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.CAbbrNoList
        For Each abbrNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(abbrNo)
        Next
        dest.Model = source.Model
        ' Unlike the CAbbr conversions, which fix the licence to "Level" and group "0", all three
        ' refer-licence fields here keep the source's values.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class

End Namespace
