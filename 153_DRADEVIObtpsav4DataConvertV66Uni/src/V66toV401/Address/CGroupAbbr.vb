' Converts V66 group address entries to V401 by explicit field copying, either one entry at a time
' or a whole collection in source order with no filtering. Each entry starts from V401 defaults
' and gets a freshly built AbbrNo list filled with the source numbers in order. Its
' reference-licence fields are copied one by one, and it ends with its EditFlag translated by
' CCommon.GetEditFlag.
Imports OLD = DRADEVIO.bt.psa.v4.DataObjectV66
Imports [NEW] = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV401.Common

Namespace V66toV401.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As OLD.Device.Address.CGroupAbbrCollection) As [NEW].Device.Address.CGroupAbbrCollection
            Dim dest As New [NEW].Device.Address.CGroupAbbrCollection

            For Each source As OLD.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(source))
            Next
            Return dest
        End Function

        Public Shared Function Convert(ByVal source As OLD.Device.Address.CGroupAbbr) As [NEW].Device.Address.CGroupAbbr
            Dim dest As New [NEW].Device.Address.CGroupAbbr

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list replaces the default one, so only the source's numbers appear, duplicates
            ' included.
            dest.AbbrNoList = New DataObjectV401.Device.Address.Parameter.CAbbrNoList
            For Each AbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(AbbrNo)
            Next
            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '2009/11/24 追加対応 start
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            '2009/11/24 追加対応 end

            Return dest
        End Function
    End Class
End Namespace
