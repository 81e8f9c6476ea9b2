Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DeviceAddress = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address

Namespace V52toV345.Address
    ''' <summary>
    ''' This class have a function Convert (from MFP5 to MFP3)  
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' This function convert a GroupAbbrCollection from MFP52 -> MFP3
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As CGroupAbbrCollection) As CGroupAbbrCollection
            ' Every group is converted in source order, and an empty source gives an empty
            ' collection.
            Dim destList As New CGroupAbbrCollection

            For Each value As DeviceAddress.CGroupAbbr In sourceList
                destList.Add(Convert(value))
            Next value

            Return destList
        End Function

        ''' <summary>
        ''' This function convert a Group Abbr from MFP52 -> MFP3
        ''' </summary>
        ''' <param name="source"></param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DeviceAddress.CGroupAbbr) As DeviceAddress.CGroupAbbr
            Dim dest As New DeviceAddress.CGroupAbbr

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built so dest never shares the source's AbbrNoList. Later changes to
            ' one list do not show in the other.
            dest.AbbrNoList = New CAbbrNoList
            '-- copy each AbbrNo
            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next abbrNo

            dest.Model = source.Model

            ' EditFlag is mapped through GetEditFlag, not copied as is.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
