' Converts V74 group address entries into V50 group entries, either singly or for a whole
' collection in source order. Each entry starts from V50 defaults. It then takes the group number,
' name, send group, model, reference-licence values and a newly built list of member abbreviation
' numbers from the source. The edit flag is mapped through the V50 common helper.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV50.Common
Imports pa69o = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports pa5o = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address

Namespace V74toV50.Address

    Public Class CGroupAbbr

#Region "Collection Convert"
        Public Shared Function Convert(ByVal sourceList As CGroupAbbrCollection) As pa5o.CGroupAbbrCollection

            Dim destList As New pa5o.CGroupAbbrCollection

            For Each source As pa69o.CGroupAbbr In sourceList

                ' Every source entry is kept, with no send-mode filter, so the result has exactly
                ' as many entries as the source.
                destList.Add(CGroupAbbr.Convert(source))

            Next

            Return destList

        End Function
#End Region

#Region "Item Convert"
        Public Shared Function Convert(ByVal source As pa69o.CGroupAbbr) As pa5o.CGroupAbbr
            Dim ret As New pa5o.CGroupAbbr
            ret.SetDefault(True)
            ret.GroupAbbrNo = source.GroupAbbrNo
            ret.Name = source.Name
            ret.SendGroup = source.SendGroup
            ' A new list is built rather than assigning the source list, so the V50 entry and the
            ' V74 entry never share one list object.
            ret.AbbrNoList = New pa5o.Parameter.CAbbrNoList

            For Each abbrNo As String In source.AbbrNoList
                ret.AbbrNoList.Add(abbrNo)
            Next

            ret.Model = source.Model
            ' The reference-licence group number and mode come from the source, unlike the V50
            ' address-entry converter, which fixes them to level access with group "0".
            ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return ret
        End Function
#End Region
    End Class

End Namespace
