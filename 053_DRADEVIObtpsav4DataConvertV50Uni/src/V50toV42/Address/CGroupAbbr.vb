' Converts V50 group abbreviated-address entries to V42 by explicit field copies, either singly or
' over a whole collection in source order.
Namespace V50toV42.Address
Public Class CGroupAbbr

    Public Shared Function Convert( _
           ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection) _
           As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection

        Dim list As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr In sourceList
            list.Add(Convert(source))
        Next

        Return list
    End Function

    Public Shared Function Convert( _
           ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr) _
           As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr

        ' Defaults are set first, then the listed fields are overwritten. The abbreviation-number
        ' list is rebuilt as a new object in the same order, and all three ReferLicence fields are
        ' copied from the source.
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter.CAbbrNoList
        For Each line As String In source.AbbrNoList
            dest.AbbrNoList.Add(line)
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
