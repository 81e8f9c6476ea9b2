' Builds V55 group entries from V74 ones: the list overload converts each entry in source order
' through the single-entry overload, which starts from a defaulted V55 object and copies the group
' fields, the abbreviation-number list and the reference-licence settings across.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV55.Common

Namespace V74toV55.Address
''' <summary>
''' Converts V74 group entries into the V55 model.
''' </summary>
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection

        Dim result As New CGroupAbbrCollection

        For Each source As DataObjectV74.Device.Address.CGroupAbbr In sourceList
            result.Add(Convert(source))
        Next

        Return result

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV55.Device.Address.CGroupAbbr

        Dim result As New DataObjectV55.Device.Address.CGroupAbbr

        result.SetDefault(True)

        result.GroupAbbrNo = source.GroupAbbrNo
        result.Name = source.Name
        result.SendGroup = source.SendGroup

        ' A fresh list is created so the result never shares the source's list; numbers are
        ' appended in source order, duplicates included.
        result.AbbrNoList = New Parameter.CAbbrNoList

        For Each SourceItem As String In source.AbbrNoList
            result.AbbrNoList.Add(SourceItem)
        Next

        result.Model = source.Model

        ' These three values are copied as they are into the ReferLicence object already on
        ' result.
        result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return result

    End Function

End Class
End Namespace
