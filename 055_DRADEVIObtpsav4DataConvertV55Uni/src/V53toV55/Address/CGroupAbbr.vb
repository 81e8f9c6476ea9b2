' Converts V53 group-abbreviation entries into V55 ones, one per source entry in source order, by
' explicit property copies over a defaulted V55 object plus the shared edit-flag mapping.
Namespace V53toV55.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV55.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV55.Device.Address.CGroupAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV55.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV55.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            With dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup
                ' A new list is built and filled with each member number in order, duplicates
                ' included, so dest never shares the source list.
                .AbbrNoList = New DataObjectV55.Device.Address.Parameter.CAbbrNoList
                For Each ano As String In source.AbbrNoList
                    .AbbrNoList.Add(ano)
                Next
                .Model = source.Model
                ' All three reference-licence values come from the source here, unlike
                ' CAbbr.ConvertItem, which fixes two of them.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                .EditFlag = DataConvertV55.UnityToUnity.V53toV55.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
    End Class
End Namespace
