' Converts group address entries from the v6 model into the v7 model, either as a whole collection
' in order or one entry at a time. Each entry copies its fields explicitly, gets a freshly built
' abbreviation-number list and takes its edit flag from CCommon.GetEditFlag.
Imports v6 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports v7 = DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V612toV65.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As v6.Device.Address.CGroupAbbrCollection) As v7.Device.Address.CGroupAbbrCollection
            Dim listDst As New v7.Device.Address.CGroupAbbrCollection

            Dim itemSrc As v6.Device.Address.CGroupAbbr

            For Each itemSrc In sourceList
                listDst.Add(Convert(itemSrc))
            Next

            Return listDst
        End Function
        Public Shared Function Convert(ByVal source As v6.Device.Address.CGroupAbbr) As v7.Device.Address.CGroupAbbr
            Dim dst As New v7.Device.Address.CGroupAbbr

            ' Defaults are set first, and the assignments below then replace the fields that the
            ' v6 entry supplies.
            dst.SetDefault(True)

            dst.GroupAbbrNo = source.GroupAbbrNo
            dst.Name = source.Name
            dst.SendGroup = source.SendGroup

            ' A new list is built and filled string by string in source order, so the v7 entry
            ' does not hold the v6 list object.
            dst.AbbrNoList = New v7.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dst.AbbrNoList.Add(item)
            Next

            dst.Model = source.Model

            dst.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dst.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dst.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dst.EditFlag = UnityToUnity.V612toV65.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dst

        End Function

    End Class
End Namespace
