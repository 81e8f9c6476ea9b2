' Converts V60 group-abbreviation entries to V66, either one at a time or as a whole collection in
' source order with no filtering.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V60toV66.Common

Namespace V60toV66.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection) As Device.Address.CGroupAbbrCollection
            Dim destList As Device.Address.CGroupAbbrCollection = New Device.Address.CGroupAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Copies each field by name after SetDefault(True), so any V66 member not named here keeps
        ''' its default. AbbrNoList is rebuilt as a new list and filled item by item, keeping the
        ''' source order and any duplicates. Unlike CAbbr.ConvertItem, ReferLicence takes all three
        ''' values from the source.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr) As Device.Address.CGroupAbbr
            Dim dest As Device.Address.CGroupAbbr = New Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            dest.AbbrNoList = New Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


            ' EditFlag is mapped through CCommon.GetEditFlag because the two versions use
            ' different enum types.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
