' Converts V51 CGroupAbbr entries to V612 by copying fields explicitly on top of SetDefault(True)
' defaults. The collection overload converts each entry in source order, with no filtering.
Imports DRADEVIO.BT.PSA.v4.DataObjectV612.Device
Namespace V51toV612.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CGroupAbbrCollection) As DataObjectV612.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV612.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV51.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CGroupAbbr) As DataObjectV612.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV612.Device.Address.CGroupAbbr

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A fresh CAbbrNoList replaces the default list, and each number string is appended in
            ' source order, so the V612 list is a separate list object from the V51 one.
            dest.AbbrNoList = New DataObjectV612.Device.Address.Parameter.CAbbrNoList

            For Each data As String In source.AbbrNoList
                dest.AbbrNoList.Add(data)
            Next

            dest.Model = source.Model

            ' Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source here,
            ' written into the ReferLicence object that dest already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
