' Converts address-book group entries from V422 to V611 data objects. The collection overload
' walks the source in order and passes each group to the single-item overload. That overload sets
' defaults on a new V611 group, copies its fields one by one and maps its edit flag through
' Common.CCommon.GetEditFlag.
Namespace V422toV611.Address
    '/*++
    '
    ' Description:
    '   This module provides all the utility functions related with Address Book conversion
    '
    '--*/
    Public Class CGroupAbbr

        '**************************************
        ' V422 → V611
        '**************************************
        Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CGroupAbbrCollection) _
                                     As DataObjectV611.Device.Address.CGroupAbbrCollection
            Dim dest As New DataObjectV611.Device.Address.CGroupAbbrCollection
            For Each soGroupAbbr As DataObjectV422.Device.Address.CGroupAbbr In sourceList
                ' Every source group is converted and added in order with no filtering, so an
                ' empty source gives an empty collection.
                dest.Add(Convert(soGroupAbbr))
            Next
            Return dest
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CGroupAbbr) _
                             As DataObjectV611.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV611.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new AbbrNoList replaces whatever SetDefault put there, and the numbers are copied
            ' one by one. The V611 group therefore does not share the V422 list object, and it
            ' keeps the source order and any duplicates.
            dest.AbbrNoList = New DataObjectV611.Device.Address.Parameter.CAbbrNoList
            For Each Value As String In source.AbbrNoList
                dest.AbbrNoList.Add(Value)
            Next
            dest.Model = source.Model
            ' All three licence fields come from the source, unlike CAbbr.ConvertItem, which fixes
            ' the use mode and group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
