' Builds V401 group address book entries from V74 ones, one output entry per input entry and in
' the same order. The collection overload hands each item to the single-item overload. That
' overload starts from SetDefault(True) defaults, copies the fields one by one, rebuilds the
' member number list, and maps the edit flag through the shared common helper.
Namespace V74toV401.Address

    ''' <summary>
    ''' Converts group address entries from V74 to V401.
    ''' </summary>
    Public Class CGroupAbbr

        Public Shared Function Convert( _
        ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) _
        As DataObjectV401.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV401.Device.Address.CGroupAbbrCollection()
            For Each source As DataObjectV74.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert( _
        ByVal source As DataObjectV74.Device.Address.CGroupAbbr) _
        As DataObjectV401.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV401.Device.Address.CGroupAbbr()
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is created and filled value by value, so the V401 entry never holds the
            ' V74 list object itself.
            dest.AbbrNoList = New DataObjectV401.Device.Address.Parameter.CAbbrNoList()
            For Each value As String In source.AbbrNoList
                dest.AbbrNoList.Add(value)
            Next

            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag =
            DataConvertV74.UnityToUnity.V74toV401.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
