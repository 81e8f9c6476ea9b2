' Converts V422 group-abbreviation entries to V50, one output per source entry in source order.
' Each output starts from SetDefault(True), then gets its number, name, send group, member list,
' model and refer-licence fields copied explicitly. Its EditFlag is mapped through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V422toV50.Common
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V422toV50.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As V422.Device.Address.CGroupAbbrCollection) As V50.Device.Address.CGroupAbbrCollection

        Dim destList As New V50.Device.Address.CGroupAbbrCollection

        For Each source As V422.Device.Address.CGroupAbbr In sourceList

            destList.Add(Convert(source))

        Next

        Return destList

    End Function


    Public Shared Function Convert(ByVal source As V422.Device.Address.CGroupAbbr) As V50.Device.Address.CGroupAbbr


        Dim dest As New V50.Device.Address.CGroupAbbr
        dest.SetDefault(True)


        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new CAbbrNoList replaces the default one, so the result holds exactly the source's
        ' member numbers, in order and with duplicates kept.
        dest.AbbrNoList = New V50.Device.Address.Parameter.CAbbrNoList
        For Each AbbrNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(AbbrNo)
        Next

        dest.Model = source.Model
        ' Unlike CAbbr.ConvertItem, all three ReferLicence fields are copied as they stand.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function


End Class
End Namespace
