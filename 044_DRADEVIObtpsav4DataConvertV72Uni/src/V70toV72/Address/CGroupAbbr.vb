' Converts group-abbreviation entries from V70 to V72, one entry at a time or as a whole
' collection in source order. Each entry starts from SetDefault values, and then its group number,
' name, send group, model, member list, reference-licence values and edit flag are copied across.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter

Namespace V70toV72.Address

    Public Class CGroupAbbr
        '--------------------------------------------------------
        ' convert from Release 7.0 to Release 7.2
        '--------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV70.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection
            ' Create toObj
            Dim destList As New DataObjectV72.Device.Address.CGroupAbbrCollection

            'Convert Function
            For Each element As DataObjectV70.Device.Address.CGroupAbbr In sourceList
                ' One V72 entry is produced per source entry, so count and order match the source.
                destList.Add(Convert(element))
            Next

            'Set return value
            Return destList

        End Function

        ''' <summary>
        ''' Unlike the abbreviation conversion, all three reference-licence values are copied as
        ''' they are rather than fixed. Fields not assigned here keep the values set by SetDefault.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV70.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr

            ' Create toObj
            Dim dest As DataObjectV72.Device.Address.CGroupAbbr _
                = New DataObjectV72.Device.Address.CGroupAbbr

            ' Set default
            dest.SetDefault(True)

            ' Convert same value
            With dest
                'GroupAbbrNo
                .GroupAbbrNo = source.GroupAbbrNo
                'Name
                .Name = source.Name
                'SendGroup
                .SendGroup = source.SendGroup
                'AbbrNoList
                .AbbrNoList = New CAbbrNoList
                ' The member list is rebuilt as a new CAbbrNoList and the number strings are added
                ' in source order, duplicates included.
                For Each element As String In source.AbbrNoList
                    .AbbrNoList.Add(element)
                Next
                'Model
                .Model = source.Model
                'ReferLicence (V70)
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                'EditFlag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            'Set return value
            Return dest

        End Function

    End Class
End Namespace
