' Converts group abbreviated-address entries from the V612 model to V515s by explicit field
' copies, for a single item or a whole collection. The collection overload keeps count and order
' and filters nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address

Namespace V612toV515s.Address

    Public Class CGroupAbbr

        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV515s.Device.Address.CGroupAbbrCollection

            Dim destlist As New DataObjectV515s.Device.Address.CGroupAbbrCollection
            For Each sourceItem As DataObjectV612.Device.Address.CGroupAbbr In sourceList
                destlist.Add(Convert(sourceItem))
            Next
            Return destlist
        End Function

        Public Overloads Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV515s.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV515s.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new CAbbrNoList is built and filled string by string, so the destination never
            ' shares the source's list object.
            dest.AbbrNoList = New CAbbrNoList
            For Each listitem As String In source.AbbrNoList
                dest.AbbrNoList.Add(listitem)
            Next
            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence fields come from the source,
            ' written into the ReferLicence object dest already holds after SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = UnityToUnity.V612toV515s.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
