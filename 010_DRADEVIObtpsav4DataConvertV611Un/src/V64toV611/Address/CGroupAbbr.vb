' Converts group address entries from V64 to V611 objects, one at a time or as a whole collection
' in source order. Each item starts as a SetDefault(True) object and then has its fields copied
' explicitly, ending with the edit flag mapped by Common.CCommon.GetEditFlag.
Imports V64_013 = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address
Imports V611_013 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address

Namespace V64toV611.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As V64_013.CGroupAbbrCollection) As V611_013.CGroupAbbrCollection

            Dim wList As New V611_013.CGroupAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CGroupAbbr In sourceList
                wList.Add(CGroupAbbr.Convert(source))
            Next

            Return wList
        End Function

        Public Shared Function Convert(ByVal source As V64_013.CGroupAbbr) As V611_013.CGroupAbbr

            Dim wObjectTo As New V611_013.CGroupAbbr
            wObjectTo.SetDefault(True)

            With wObjectTo
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup

                ' The default member list is replaced by a new one and filled one number at a
                ' time. It ends up holding exactly the source's numbers in their order, duplicates
                ' included.
                .AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter.CAbbrNoList
                Dim no As String
                For Each no In source.AbbrNoList
                    .AbbrNoList.Add(no)
                Next

                .Model = source.Model

                ' Unlike CAbbr.ConvertItem, which forces fixed licence values, this copies all
                ' three licence values straight from the source.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo

                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return wObjectTo
        End Function

    End Class
End Namespace
