' Converts V66 group address entries into V69 ones, one new object per source entry in source
' order. The list overload calls the single-entry overload for each item. That overload starts
' from defaults, copies the number, name, send group, member list, model and reference licence,
' and maps the edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V66toV69.Common

Namespace V66toV69.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection) As DataObjectV69.Device.Address.CGroupAbbrCollection
        Dim GroupAbbrList As New DataObjectV69.Device.Address.CGroupAbbrCollection
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr In sourceList
            GroupAbbrList.Add(Convert(item))
        Next
        Return GroupAbbrList
    End Function


    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr) As DataObjectV69.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV69.Device.Address.CGroupAbbr()
        ' Defaults are set first, so any V69 member not listed below keeps its default value.
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new CAbbrNoList is built and each member number is added in source order, so the
        ' result does not share the source list object.
        dest.AbbrNoList = New CAbbrNoList()
        For Each strNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(strNo)
        Next

        dest.Model = source.Model

        ' Unlike the Abbr conversion, all three ReferLicence values come from the source.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class

End Namespace
