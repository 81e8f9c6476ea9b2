Imports DRADEVIO.bt.psa.v3

Namespace V40toV34.Address
''' <summary>
''' Converts group entries field by field from V40 to V34. Every entry is converted, with no
''' filtering.
''' </summary>
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection) _
                    As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection()

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr) _
                    As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr
        dest.SetDefault(True)

        With dest
            .GroupAbbrNo = source.GroupAbbrNo
            .Name = source.Name
            .SendGroup = source.SendGroup

            ' A new list receives each member number, so the V34 entry does not share its list
            ' with the V40 source. Order and duplicates are kept.
            .AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter.CAbbrNoList
            Dim strAbbr As String

            For Each strAbbr In source.AbbrNoList
                .AbbrNoList.Add(strAbbr)
            Next

            .Model = source.Model

            ' All three licence fields are copied as they are. CAbbr.ConvertItem differs: it
            ' forces the mode to "Level" and the group to "0".
            .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

End Class
End Namespace
