' Converts V55 group address entries into V41 ones, either singly or as a whole collection in
' source order. Each target starts from SetDefault(True). It then receives the group number, name,
' send group, model, all three reference-licence values and a copied list of member abbreviation
' numbers. The edit flag is mapped through CCommon.GetEditFlag.
Namespace V55toV41.Address

#Region " Address.CGroupAbbr Class "

    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV55.Device.Address.CGroupAbbrCollection) _
            As v4.DataObjectV41.Device.Address.CGroupAbbrCollection

            Dim dest As New v4.DataObjectV41.Device.Address.CGroupAbbrCollection
            Dim src As v4.DataObjectV55.Device.Address.CGroupAbbr

            For Each src In sourceList
                dest.Add(Convert(src))
            Next
            Return dest
        End Function

        Public Shared Function Convert(ByVal source As v4.DataObjectV55.Device.Address.CGroupAbbr) _
            As v4.DataObjectV41.Device.Address.CGroupAbbr

            Dim dest As New v4.DataObjectV41.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new member list replaces the default one, and numbers are added one at a time, so
            ' dest never shares the source's list object. Order and duplicates are kept as in the
            ' source.
            dest.AbbrNoList = New v4.DataObjectV41.Device.Address.Parameter.CAbbrNoList
            Dim strAbbrNo As String
            For Each strAbbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three reference-licence values here come from the
            ' source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = v4.DataConvertV55.UnityToUnity.V55toV41.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

#End Region

End Namespace
