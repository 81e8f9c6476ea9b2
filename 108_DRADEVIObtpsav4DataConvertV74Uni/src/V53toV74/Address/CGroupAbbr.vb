' Converts group address entries from Ver5.3 to Ver74 data objects, singly or as a collection. The
' single-item overload copies the group fields, the member number list, the model and the licence
' settings by hand onto a defaulted object, then maps the edit flag through CCommon.GetEditFlag.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV74.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Namespace V53toV74.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' Every item is converted in source order with no filtering, unlike the send mode check
        ''' used for address entries.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V53.Device.Address.CGroupAbbrCollection) As V74.Device.Address.CGroupAbbrCollection
            Dim destList As New V74.Device.Address.CGroupAbbrCollection
            Dim source As V53.Device.Address.CGroupAbbr
            For Each source In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        Public Shared Function Convert(ByVal source As V53.Device.Address.CGroupAbbr) As V74.Device.Address.CGroupAbbr
            Dim dest As New V74.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list replaces the default one, so the result holds its own list of the number
            ' strings.
            dest.AbbrNoList = New V74.Device.Address.Parameter.CAbbrNoList()
            Dim abbrNo As String
            For Each abbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next
            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three licence values here come from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function


    End Class
End Namespace
