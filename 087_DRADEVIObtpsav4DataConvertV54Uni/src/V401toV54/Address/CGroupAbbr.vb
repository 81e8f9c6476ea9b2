Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address


Namespace V401toV54.Address
    ''' <summary>
    ''' Class for conversion of CGroupAbbr collection and GroupAbbr list.
    ''' </summary>
    ''' <remarks>None</remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Convert collection.
        ''' </summary>
        ''' <param name="sourceList">Source date - CGroupAbbrCollection</param>
        ''' <returns>Destination date - CGroupAbbrCollection</returns>
        ''' <remarks>None</remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbrCollection

            ' Every entry is converted. Unlike CAbbr.CreateCollection there is no send-mode
            ' filtering, so the output has the same count and order as sourceList.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbrCollection


            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(sourceItem))
            Next
            Return dest

        End Function

        ''' <summary>
        ''' Convert GroupAbbr.
        ''' </summary>
        ''' <param name="source">Source date - CGroupAbbr</param>
        ''' <returns>Destination date - CGroupAbbr</returns>
        ''' <remarks>None</remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbr

            ' SetDefault runs first, so fields not copied below keep their default values.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbr()

            'Set the default value
            dest.SetDefault(True)

            'Save the setting data.
            dest.GroupAbbrNo = source.GroupAbbrNo ' GroupAbbr.No
            dest.Name = source.Name   ' Name
            dest.SendGroup = source.SendGroup
            ' A new list is built and filled item by item, so dest does not share the source list.
            ' Order and duplicates are kept, and an empty source list gives an empty list.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter.CAbbrNoList() ' AbbrNo list
            For Each AbbrNo As String In source.AbbrNoList '  add AbbrNo list
                dest.AbbrNoList.Add(AbbrNo)
            Next

            dest.Model = source.Model

            ' All three ReferLicence values come from the source here, whereas CAbbr.ConvertItem
            ' fixes UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function

    End Class
End Namespace
