' Converts V612 group address entries, singly or as a whole collection, into V66 ones by copying
' each field explicitly, with no filtering. Each entry starts as a V66 object reset by
' SetDefault(True), receives its number, name, send group, member list, model and reference
' licence, and ends with its edit flag mapped by CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV66.Common
Namespace V612toV66.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV66.Device.Address.CGroupAbbrCollection
            Dim destSet As New DataObjectV66.Device.Address.CGroupAbbrCollection
            For Each item As DataObjectV612.Device.Address.CGroupAbbr In sourceList
                destSet.Add(Convert(item))
            Next
            Return destSet
        End Function


        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV66.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV66.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list object is made, and member numbers are added in source order with
            ' duplicates kept.
            dest.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList
            For Each strNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strNo)
            Next

            dest.Model = source.Model
            ' All three licence values are copied as they stand, unlike the address-entry
            ' conversion, which fixes the use mode and group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
