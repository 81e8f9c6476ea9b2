' Converts V521 CGroupAbbr entries into V612 objects, singly or as a collection. Each new object
' starts from SetDefault(True), has its fields copied explicitly, and ends with the edit flag
' mapped through Common.CCommon.GetEditFlag.
Namespace V521toV612.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' convert data
        ''' </summary>
        ''' <param name="sourceList">source data</param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CGroupAbbrCollection) As DataObjectV612.Device.Address.CGroupAbbrCollection
            ' Every source entry is converted in source order with no filtering; an empty source
            ' yields an empty collection.
            Dim rtnValue As New DataObjectV612.Device.Address.CGroupAbbrCollection
            For Each abbr As DataObjectV521.Device.Address.CGroupAbbr In sourceList
                rtnValue.Add(Convert(abbr))
            Next
            Return rtnValue
        End Function

        ''' <summary>
        ''' convert data
        ''' </summary>
        ''' <param name="source">source data</param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CGroupAbbr) As DataObjectV612.Device.Address.CGroupAbbr
            Dim rtnValue As New DataObjectV612.Device.Address.CGroupAbbr
            rtnValue.SetDefault(True)

            Dim temp As String
            With rtnValue
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup
                ' A new AbbrNoList replaces any list already on rtnValue, so the result holds
                ' exactly the source's numbers, in the same order and with any duplicates kept.
                .AbbrNoList = New DataObjectV612.Device.Address.Parameter.CAbbrNoList
                ' Each entry is read as a String. The loop throws if source.AbbrNoList is Nothing.
                For Each temp In source.AbbrNoList
                    .AbbrNoList.Add(temp)
                Next
                .Model = source.Model

                '****************************************
                '    CReferLicence -- Start
                '****************************************
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                '****************************************
                '    CReferLicence -- End
                '****************************************

                '***************************************************************'
                '    Convert EditFlag -- Start
                '***************************************************************'
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                '***************************************************************'
                '    Convert EditFlag -- End
                '***************************************************************'
            End With
            ' The edit flag was mapped after every other field, so it reflects only the source's
            ' EditFlag.
            Return rtnValue
        End Function

    End Class
End Namespace
