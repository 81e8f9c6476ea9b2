' Converts group-address entries from V66s to V611. The collection overload maps each entry, in
' order, through the single-entry overload. That overload starts from SetDefault(True), copies the
' group fields explicitly, rebuilds the member list and maps EditFlag through CCommon.GetEditFlag.
Namespace V66stoV611.Address
	Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbrCollection
            Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbrCollection

            For Each targetItem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbr In sourceList
                retList.Add(Convert(targetItem))
            Next

            Return retList
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr
            Dim retData As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr
            retData.SetDefault(True)
            retData.GroupAbbrNo = source.GroupAbbrNo
            retData.Name = source.Name
            retData.SendGroup = source.SendGroup
            ' The member list is replaced with a new one, so anything SetDefault put there is
            ' discarded. Source numbers are appended in order with duplicates kept, and an empty
            ' source list leaves the new list empty.
            retData.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter.CAbbrNoList()

            For Each item As String In source.AbbrNoList
                retData.AbbrNoList.Add(item)
            Next

            retData.Model = source.Model
            ' All three licence fields are copied from the source here, unlike CAbbr.ConvertItem,
            ' which fixes two of them.
            retData.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            retData.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            retData.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            retData.EditFlag = V66stoV611.Common.CCommon.GetEditFlag(source.EditFlag)

            Return retData
        End Function
    End Class
End Namespace
