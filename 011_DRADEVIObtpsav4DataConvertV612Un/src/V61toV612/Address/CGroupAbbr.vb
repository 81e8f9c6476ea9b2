' Converts V61 group abbreviated-address entries into V612 objects, one at a time or as a whole
' collection in source order. Each entry starts from SetDefault(True) and gets its group fields, a
' newly built list of member abbreviation numbers, its model and all three licence values. Its
' edit flag is then mapped by CCommon.GetEditFlag.
Imports V612Police = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports V61Police = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V61toV612.Common

Namespace V61toV612.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As V61Police.CGroupAbbrCollection) As V612Police.CGroupAbbrCollection
            Dim list As New V612Police.CGroupAbbrCollection
            For Each item As V61Police.CGroupAbbr In sourceList
                list.Add(Convert(item))
            Next
            Return list
        End Function

        Public Shared Function Convert(ByVal source As V61Police.CGroupAbbr) As V612Police.CGroupAbbr
            Dim item As New V612Police.CGroupAbbr
            item.SetDefault(True)

            item.GroupAbbrNo = source.GroupAbbrNo
            item.Name = source.Name
            item.SendGroup = source.SendGroup
            ' A new list is built and filled element by element, so the V612 entry never holds the
            ' V61 list object; an empty source list gives an empty list.
            item.AbbrNoList = New V612Police.Parameter.CAbbrNoList
            Dim abbrElementItem As String

            For Each abbrElementItem In source.AbbrNoList
                item.AbbrNoList.Add(abbrElementItem)
            Next

            item.Model = source.Model

            ' Unlike CAbbr.ConvertItem, all three licence values are taken from the source.
            ' ReferLicence is not created here, so it must already exist on item after SetDefault.
            item.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            item.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            item.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            item.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return item
        End Function
    End Class

  
End Namespace
