' Converts V52 group-abbreviation records into V74 ones, for a whole collection or for one item.
' The collection overload calls the item overload once per source element in enumeration order, so
' the result has the same count and order as the source. Each item starts from V74 defaults and
' then takes the V52 values, including its abbreviation numbers and refer-licence settings.
Namespace V52toV74.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CGroupAbbrCollection) As DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim destinyList As New DataObjectV74.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV52.Device.Address.CGroupAbbr In sourceList
                destinyList.Add(Convert(source))
            Next
            Return destinyList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV74.Device.Address.CGroupAbbr
            ' Defaults are applied before any copy, so each field assigned below overwrites what
            ' SetDefault set, and only the unassigned V74 fields keep their defaults.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new AbbrNoList is created and filled entry by entry, so the destination does not
            ' hold the source's list object, and an empty source list gives an empty destination
            ' list.
            dest.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList
            For Each buf As String In source.AbbrNoList
                dest.AbbrNoList.Add(buf)
            Next
            dest.Model = source.Model
            ' These three writes go into the ReferLicence object that dest already holds after
            ' SetDefault; no new ReferLicence is created here.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' The edit flag is not assigned directly; it is translated by
            ' Common.CCommon.GetEditFlag into the destination's flag value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
