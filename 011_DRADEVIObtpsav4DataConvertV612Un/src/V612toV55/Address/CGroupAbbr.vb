' Converts V612 group entries to V55, creating one new defaulted object per source entry; the
' collection overload keeps every entry in source order. Fields are copied explicitly and, unlike
' CAbbr.ConvertItem, all three ReferLicence values come from the source.
Namespace V612toV55.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbrCollection
            Dim destCollection As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbrCollection
            For Each itemSource As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr In sourceList
                destCollection.Add(Convert(itemSource))
            Next
            Return destCollection
        End Function
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbr
            ' SetDefault(True) runs first, so fields not copied below keep their defaults.
            dest.SetDefault(True)
            With dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup
                ' A new list is built and filled string by string, so the V55 entry gets its own
                ' list holding the same AbbrNo values in the same order.
                .AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter.CAbbrNoList
                For Each value As String In source.AbbrNoList
                    .AbbrNoList.Add(value)
                Next
                .Model = source.Model
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
    End Class
End Namespace
