' Converts V401 CGroupAbbr entries to V53. The list overload converts every item in order. The
' item overload starts from a defaulted instance and copies each field explicitly, mapping the
' edit flag at the end.
Namespace V401toV53.Address
Public Class CGroupAbbr
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection
        Dim result As New DataObjectV53.Device.Address.CGroupAbbrCollection
        Dim source As DataObjectV401.Device.Address.CGroupAbbr
        For Each source In sourceList
            result.Add(Convert(source))
        Next

        Return result

    End Function

    Public Overloads Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CGroupAbbr) As DataObjectV53.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV53.Device.Address.CGroupAbbr
        dest.SetDefault(True)
        With dest
            .GroupAbbrNo = source.GroupAbbrNo
            .Name = source.Name
            .SendGroup = source.SendGroup
            ' A fresh list is filled one key at a time, so the destination does not share the
            ' source's list and any entries created by SetDefault are dropped. Duplicate keys are
            ' copied as they are.
            .AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList
            Dim key As String
            For Each key In source.AbbrNoList
                .AbbrNoList.Add(key)
            Next

            .Model = source.Model


            ' Unlike CAbbr.ConvertItem, all three licence values are taken from the source and
            ' written into the instance that SetDefault left in place.
            .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest
    End Function

End Class
End Namespace
