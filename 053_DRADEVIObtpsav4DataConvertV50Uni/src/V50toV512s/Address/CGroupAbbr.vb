' Converts V50 group-abbreviation entries into new V512s entries, one per input and in the same
' order, with no filtering. Each item starts from SetDefault(True). Its number, name, send group,
' model, member abbreviation list and all three ReferLicence values are then copied directly, and
' it gets an EditFlag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV512s.Common


Namespace V50toV512s.Address

Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CGroupAbbrCollection) As DataObjectV512s.Device.Address.CGroupAbbrCollection
        Dim destList As New DataObjectV512s.Device.Address.CGroupAbbrCollection

        For Each source As DataObjectV50.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CGroupAbbr) As DataObjectV512s.Device.Address.CGroupAbbr
        Dim destItem As New DataObjectV512s.Device.Address.CGroupAbbr
        Dim abbrNoStr As String

        destItem.SetDefault(True)
        destItem.GroupAbbrNo = source.GroupAbbrNo
        destItem.Name = source.Name
        destItem.SendGroup = source.SendGroup
        ' A new list is created and filled item by item, so the result does not share the source's
        ' list object; an empty source list yields an empty list.
        destItem.AbbrNoList = New CAbbrNoList

        For Each abbrNoStr In source.AbbrNoList
            destItem.AbbrNoList.Add(abbrNoStr)
        Next

        destItem.Model = source.Model
        destItem.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        destItem.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return destItem
    End Function


End Class

End Namespace
