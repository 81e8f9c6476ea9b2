' Converts group abbreviated-address entries from V515s to V66 one at a time, keeping list order.
' Each V66 entry starts from SetDefault(True), then receives the group number, name, send group,
' model and all three ReferLicence values copied directly. Its AbbrNoList is rebuilt as a new list
' holding the source's number strings in the same order. The EditFlag is mapped through
' Common.CCommon.GetEditFlag.
Imports GroupAbbrV515s = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports GroupAbbrV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address

Namespace V515stoV66.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' convert Group Abbr V515s to Group Abbr V66
        ''' </summary>
        ''' <param name="sourceList">Group Abbr V515s</param>
        ''' <returns>Group Abbr V66</returns>
        Public Shared Function Convert(sourceList As GroupAbbrV515s.CGroupAbbrCollection) As GroupAbbrV66.CGroupAbbrCollection
            Dim destList As New GroupAbbrV66.CGroupAbbrCollection
            For Each item As GroupAbbrV515s.CGroupAbbr In sourceList
                destList.Add(Convert(item))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' convert Group Abbr V515s to Group Abbr V66
        ''' </summary>
        ''' <param name="source">Group Abbr V515s</param>
        ''' <returns>Group Abbr V66</returns>
        Shared Function Convert(source As GroupAbbrV515s.CGroupAbbr) As GroupAbbrV66.CGroupAbbr
            Dim dest As New GroupAbbrV66.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is created rather than reusing the defaulted one, so the result holds
            ' exactly the source numbers, and an empty source gives an empty list.
            dest.AbbrNoList = New GroupAbbrV66.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next
            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
