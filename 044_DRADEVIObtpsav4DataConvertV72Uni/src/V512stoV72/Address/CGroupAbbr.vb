' Converts group abbreviation entries from 5.12S to 7.2 objects, one result per source entry in
' order with no filtering; each entry gets its defaults first and then an explicit field copy.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V512stoV72.Common

Namespace V512stoV72.Address

    Public Class CGroupAbbr

        Public Shared Function Convert(sourceList As DataObjectV512s.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection
            Dim retList As New DataObjectV72.Device.Address.CGroupAbbrCollection
            For Each aSource As DataObjectV512s.Device.Address.CGroupAbbr In sourceList
                retList.Add(Convert(aSource))
            Next
            Return retList
        End Function

        Public Shared Function Convert(source As DataObjectV512s.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV72.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' The number list is rebuilt as a new list and filled value by value in source order,
            ' so the 7.2 entry does not share the source's list object.
            dest.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList
            For Each value As String In source.AbbrNoList
                dest.AbbrNoList.Add(value)
            Next
            dest.Model = source.Model
            ' Unlike the abbreviation conversion, all three reference-permission values are copied
            ' from the source rather than fixed.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

End Namespace
