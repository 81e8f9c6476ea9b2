' Turns V52 group address entries into V521 entries, one at a time or as a collection kept in
' source order. Each entry starts from SetDefault(True), then gets its fields copied directly, its
' member number list rebuilt and its edit flag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address

Namespace V52toV521.Address

    ''' <summary>
    ''' Converts group address entries from V52 to V521.
    ''' </summary>
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CGroupAbbrCollection) As DataObjectV521.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV521.Device.Address.CGroupAbbrCollection()
            For Each source As DataObjectV52.Device.Address.CGroupAbbr In sourceList

                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CGroupAbbr) As DataObjectV521.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV521.Device.Address.CGroupAbbr()
            dest.SetDefault(True)

            ''V4HID 2014M1S1011-09-049 Start
            dest.GroupAbbrNo = source.GroupAbbrNo
            ''V4HID 2014M1S1011-09-049 End
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list is built and filled number by number, so dest gets its own list in source
            ' order instead of receiving the source list object.
            dest.AbbrNoList = New DataObjectV521.Device.Address.Parameter.CAbbrNoList()
            For Each AbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(AbbrNo)
            Next

            dest.Model = source.Model

            ' The flag is mapped rather than copied because the two versions use separate
            ' EEditFlag types.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
