' Converts V53 group-abbreviation entries into V40 entries, either one at a time or as a whole
' collection. The collection overload calls the item overload for each entry. The item overload
' starts from a V40 object with its defaults applied, then copies every field across, and maps the
' edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV40.Common

Namespace V53toV40.Address
Public Class CGroupAbbr
    ''' <summary>
    ''' Builds a new V40 collection in the same order as the source, one converted entry per source
    ''' entry.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV40.Device.Address.CGroupAbbrCollection
        Dim destList As New DataObjectV40.Device.Address.CGroupAbbrCollection
        For Each parentItem As DataObjectV53.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(parentItem))
        Next
        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV40.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV40.Device.Address.CGroupAbbr
        ' Defaults are applied first, so the assignments below override them, and any V40 field
        ' not assigned here keeps its default.
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A fresh list replaces whatever SetDefault put there, so the result holds only the
        ' source's abbreviation numbers, in source order.
        dest.AbbrNoList = New DataObjectV40.Device.Address.Parameter.CAbbrNoList
        For Each abbrItem As String In source.AbbrNoList
            dest.AbbrNoList.Add(abbrItem)
        Next
        dest.Model = source.Model
        ' These three values are written into the ReferLicence object that dest already holds,
        ' rather than assigning a new object.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
