' Converts V612 CGroupAbbr entries and collections to V66s, one new result per source item and in
' source order. Each result starts from SetDefault(True), and then its fields are copied
' explicitly. The edit flag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV66s.Common

Namespace V612toV66s.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV66s.Device.Address.CGroupAbbrCollection

            Dim result As New DataObjectV66s.Device.Address.CGroupAbbrCollection

            For Each sourceItem As DataObjectV612.Device.Address.CGroupAbbr In sourceList

                result.Add(Convert(sourceItem))

            Next

            Return result

        End Function

        Public Shared Function Convert(source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV66s.Device.Address.CGroupAbbr

            Dim result As New DataObjectV66s.Device.Address.CGroupAbbr
            result.SetDefault(True)

            result.GroupAbbrNo = source.GroupAbbrNo
            result.Name = source.Name
            result.SendGroup = source.SendGroup

            ' A new list is filled item by item, so the result does not share the source's list
            ' object.
            result.AbbrNoList = New DataObjectV66s.Device.Address.Parameter.CAbbrNoList

            For Each abbrNo As String In source.AbbrNoList

                result.AbbrNoList.Add(abbrNo)

            Next

            result.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values are copied from the source
            ' rather than fixed.
            result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            result.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return result

        End Function

    End Class
End Namespace
