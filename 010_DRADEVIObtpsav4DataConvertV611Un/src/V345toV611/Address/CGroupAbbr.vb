' Converts V345 group abbreviated-address entries into V611 ones. The collection overload converts
' each entry in order. The single-entry overload sets defaults and copies the fields explicitly,
' including every licence field from the source.
Namespace V345toV611.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CGroupAbbrCollection) As DataObjectV611.Device.Address.CGroupAbbrCollection

        Dim desetList As New DataObjectV611.Device.Address.CGroupAbbrCollection

        For Each src As DataObjectV345.Device.Address.CGroupAbbr In sourceList
            desetList.Add(CGroupAbbr.Convert(src))
        Next

        Return desetList

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CGroupAbbr) As DataObjectV611.Device.Address.CGroupAbbr

        Dim dest As New DataObjectV611.Device.Address.CGroupAbbr()

        Dim aabNo As String

        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' The default AbbrNoList is replaced with an empty list and filled in source order. An
        ' empty source list therefore gives an empty list rather than the defaults.
        dest.AbbrNoList = New DataObjectV611.Device.Address.Parameter.CAbbrNoList

        For Each aabNo In source.AbbrNoList
            dest.AbbrNoList.Add(aabNo)
        Next

        dest.Model = source.Model
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        ' The edit flag is mapped through GetEditFlag rather than copied.
        dest.EditFlag = V345toV611.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
