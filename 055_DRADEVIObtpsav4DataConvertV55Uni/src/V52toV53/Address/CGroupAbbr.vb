' Converts V52 CGroupAbbr entries and their collection into V53 form, one entry at a time in
' source order, with no filtering. Each entry is first defaulted, then its fields are copied
' explicitly, and finally its edit flag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V52toV53.Common
Imports V52Address = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address
Imports V53Address = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports V53Parameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace V52toV53.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As V52Address.CGroupAbbrCollection) As V53Address.CGroupAbbrCollection
        Dim destList As New V53Address.CGroupAbbrCollection

        For Each source As V52Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As V52Address.CGroupAbbr) As V53Address.CGroupAbbr
        Dim dest As New V53Address.CGroupAbbr()
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A fresh list receives each number string in order, so dest does not share the source
        ' list object and keeps any duplicates.
        dest.AbbrNoList = New V53Parameter.CAbbrNoList
        For Each strParam As String In source.AbbrNoList
            dest.AbbrNoList.Add(strParam)
        Next
        dest.Model = source.Model
        ' All three ReferLicence values are copied from the source here, unlike CAbbr.ConvertItem,
        ' which fixes two of them.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function


End Class

End Namespace
