' Converts group abbreviation entries from V422 to V53, one at a time or as a whole collection.
' Each entry gets defaults and then an explicit member-by-member copy, and each entry's edit flag
' is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V422toV53.Common

'Fax項目の追加による変換の追加
'        2010.11.18
Namespace V422toV53.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection

        For Each item As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr In sourceList
            dest.Add(Convert(item))
        Next
        Return dest
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV53.Device.Address.CGroupAbbr()
        ' Defaults come first, so every member not assigned below keeps its default value.
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is created, and each abbreviation number is added in source order; an empty
        ' source list gives an empty list, not Nothing.
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter.CAbbrNoList
        For Each tmp As String In source.AbbrNoList
            dest.AbbrNoList.Add(tmp)
        Next
        dest.Model = source.Model
        ' Unlike CAbbr.ConvertItem, all three licence values are taken from the source here.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
