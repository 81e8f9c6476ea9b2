' Converts group abbreviation entries from the DataObjectV66s model to the DataObjectV66 model. It
' makes one object per source entry, in source order, by applying defaults and then copying each
' field explicitly.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66stoV66.Common

Namespace V66stoV66.Address
Public Class CGroupAbbr


    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection
        Dim destcollection As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection()

        For Each sourceitem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbr In sourceList
            destcollection.Add(Convert(sourceitem))
        Next
        Return destcollection
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr
        Dim data As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr


        data.SetDefault(True)
        data.GroupAbbrNo = source.GroupAbbrNo
        data.Name = source.Name
        data.SendGroup = source.SendGroup
        ' A fresh list replaces whatever SetDefault put there, and member numbers are appended in
        ' source order, duplicates included.
        data.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList

        Dim strAbbrNo As String
        For Each strAbbrNo In source.AbbrNoList
            data.AbbrNoList.Add(strAbbrNo)
        Next

        data.Model = source.Model
        ' All three licence fields are carried over unchanged, unlike the abbreviation conversion,
        ' which fixes two of them.
        data.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        data.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        data.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        ' The edit flag is mapped through CCommon.GetEditFlag rather than assigned directly,
        ' because the two models use separate EEditFlag enums.
        data.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return data
    End Function
End Class
End Namespace
