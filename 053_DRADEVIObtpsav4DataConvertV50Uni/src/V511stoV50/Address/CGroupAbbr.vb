' Converts group address entries from V511s to V50, both as whole lists and one entry at a time.
' Each entry's fields are copied by hand onto an object first filled by SetDefault(True), and its
' EditFlag is mapped through Common.CCommon.GetEditFlag.
Namespace V511stoV50.Address
''' <remarks>GBL : G2006</remarks>
Public Class CGroupAbbr

    ''' <summary>
    ''' Converts every entry in source order with no filter; an empty source gives an empty list.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection) _
                                As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr) _
                                As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        '20100107 X「ABBR_NO_LIST」
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CAbbrNoList
        ' The V50 number list is a new collection filled one string at a time, so the result
        ' shares no list object with the source.
        Dim strAbbrNo As String
        For Each strAbbrNo In source.AbbrNoList
            dest.AbbrNoList.Add(strAbbrNo)
        Next

        dest.Model = source.Model
        ' All three ReferLicence values come from the source here, unlike CAbbr.ConvertItem, which
        ' fixes two of them.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function


End Class

End Namespace
