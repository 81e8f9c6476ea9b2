' Converts V612 group abbreviated-address entries to V34 ones by copying each field explicitly
' onto a defaulted object. The list overload passes every entry, in order and without filtering,
' through the single-entry overload.
Namespace V612toV34.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr
            ' SetDefault runs first, so any V34 property not assigned below keeps its default.
            dest.SetDefault(True)
            With dest

                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup


                ' The member list is replaced with a new empty list and then refilled. This
                ' discards any default entries and keeps the source order of the numbers.
                .AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter.CAbbrNoList()
                Dim intGroupAbbrNo As String
                For Each intGroupAbbrNo In source.AbbrNoList
                    .AbbrNoList.Add(intGroupAbbrNo)
                Next

                .Model = source.Model
                ' Unlike CAbbr.ConvertItem, all three ReferLicence values are copied from the
                ' source unchanged.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

                ' The flag is translated to the V34 enumeration by CCommon.GetEditFlag, not
                ' copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
    End Class
End Namespace
