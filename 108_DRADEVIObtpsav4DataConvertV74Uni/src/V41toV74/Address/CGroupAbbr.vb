' Converts group entries from V41 to V74 data objects, either singly or for a whole collection in
' source order. Each new item gets defaults first. It then takes its number, name, send group, a
' rebuilt AbbrNoList, model and all three licence values from the source, and last an edit flag
' mapped to the V74 enum.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V41toV74.Common

Namespace V41toV74.Address
    Public Class CGroupAbbr

        '-------------------------
        'Convert

        '--<説明>----------------
        'Copy From Convert.
        '---------------11/02/10
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr

            dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
            For Each source In sourceList
                dest.Add(Convert(source))
            Next
            Return dest
        End Function

        '-------------------------
        'Convert(1Prm)

        '--<説明>----------------
        'Copy From Convert.
        '---------------11/02/10
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
            Dim strTempData As String

            dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
            ' Defaults come first, so the assignments below override them and anything not
            ' assigned keeps its default.
            dest.SetDefault(True)
            With dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup
                ' The destination gets a new list filled with each source string in order, so it
                ' does not share a list object with the source.
                .AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.CAbbrNoList
                For Each strTempData In source.AbbrNoList
                    .AbbrNoList.Add(strTempData)
                Next
                .Model = source.Model
                ' Unlike CAbbr.ConvertItem, which fixes the licence mode and group number, this
                ' copies all three licence values from the source.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

    End Class
End Namespace
