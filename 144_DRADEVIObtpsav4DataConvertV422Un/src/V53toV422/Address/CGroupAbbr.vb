' Converts address-book group entries from V53 to V422 data objects, singly or as a whole list.
' Each field is copied explicitly onto a destination prepared by SetDefault(True), and the edit
' flag is mapped through Common.CCommon.GetEditFlag.
Namespace V53toV422.Address
Public Class CGroupAbbr
    ''' <summary>
    ''' The result keeps the source's count and order; an empty source gives an empty list.
    ''' </summary>
    Public Shared Function Convert([sourceList] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbrCollection
        Dim item As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr

        For Each item In [sourceList]
            destList.Add(Convert(item))
        Next

        Return destList
    End Function


    Public Shared Function Convert([source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CGroupAbbr

        dest.SetDefault(True)

        dest.GroupAbbrNo = [source].GroupAbbrNo
        dest.Name = [source].Name
        dest.SendGroup = [source].SendGroup

        ' The list is replaced rather than appended to, so any numbers SetDefault placed in it are
        ' dropped. Source numbers are copied in order, with duplicates kept.
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter.CAbbrNoList
        Dim item As String
        For Each item In [source].AbbrNoList
            dest.AbbrNoList.Add(item)
        Next

        dest.Model = [source].Model
        dest.ReferLicence.ReferGroupNo = [source].ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = [source].ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = [source].ReferLicence.UseReferLicence

        dest.EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)

        Return dest
    End Function
End Class
End Namespace
