' Converts V612 group address entries to V50 by explicit field copies, either one entry at a time
' or a whole collection in order. Each result starts from SetDefault(True), gets its own
' member-number list and reference licence values, and carries the edit flag mapped by
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV50.Common


Namespace V612toV50.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection
            Dim strDest As New DataObjectV50.Device.Address.CGroupAbbrCollection
            For Each item As DataObjectV612.Device.Address.CGroupAbbr In sourceList
                strDest.Add(Convert(item))
            Next item
            Return strDest
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A fresh list replaces whatever SetDefault put there and is filled with the source
            ' numbers in source order, so the result does not share the source's list.
            dest.AbbrNoList = New DataObjectV50.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next
            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three reference licence values are copied from the
            ' source onto the existing ReferLicence object.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
