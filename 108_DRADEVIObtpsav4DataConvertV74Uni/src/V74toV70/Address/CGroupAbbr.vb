' Converts V74 group abbreviations into V70 ones. Each group starts from a defaulted V70 object
' and is then filled member by member, including its list of member abbreviation numbers and its
' reference-licence settings. The list overload applies this to every entry in source order,
' without filtering.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Common.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Common.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV70.[Common]


Namespace V74toV70.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV70.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV70.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV74.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV70.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV70.Device.Address.CGroupAbbr
            ' The defaults are set before the explicit assignments, so any V70 member not named
            ' below keeps its default value.
            dest.SetDefault(True)

            With dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup
                ' A new list replaces whatever SetDefault left there, so the result holds exactly
                ' the source's numbers in the same order, duplicates included.
                .AbbrNoList = New DataObjectV70.Device.Address.Parameter.CAbbrNoList
                For Each object_abbrNoList As Object In source.AbbrNoList
                    ' Each entry is read as Object and cast to String, so an entry that cannot
                    ' convert to String throws here.
                    Dim AbbrNo As String = CType(object_abbrNoList, String)
                    .AbbrNoList.Add(AbbrNo)
                Next
                .Model = source.Model
                ' Unlike CAbbr.ConvertItem, all three reference-licence values are taken from the
                ' source, not fixed.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                .EditFlag = [Common].CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

    End Class
End Namespace
