' Converts V55 group-address entries (CGroupAbbr) into V61 ones with explicit field copies. The
' collection overload converts every entry in order through the single-item overload. That
' overload starts from a defaulted V61 object, then copies the group fields, rebuilds the member
' AbbrNo list, copies the refer-licence settings and maps EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V55toV61.Common
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V55toV61.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As V55.Device.Address.CGroupAbbrCollection) As V61.Device.Address.CGroupAbbrCollection
            Dim rtnValue As New V61.Device.Address.CGroupAbbrCollection
            Dim src As V55.Device.Address.CGroupAbbr
            For Each src In sourceList
                rtnValue.Add(Convert(src))
            Next
            Return rtnValue
        End Function

        Shared Function Convert(ByVal source As V55.Device.Address.CGroupAbbr) As V61.Device.Address.CGroupAbbr
            Dim rtnValue As New V61.Device.Address.CGroupAbbr
            rtnValue.SetDefault(True)

            rtnValue.GroupAbbrNo = source.GroupAbbrNo
            rtnValue.Name = source.Name
            rtnValue.SendGroup = source.SendGroup
            ' The member list is a new CAbbrNoList filled string by string, so the V61 entry holds
            ' its own list object rather than the V55 one. An empty source list leaves it empty.
            rtnValue.AbbrNoList = New V61.Device.Address.Parameter.CAbbrNoList
            Dim strAbbrNo As String
            For Each strAbbrNo In source.AbbrNoList
                rtnValue.AbbrNoList.Add(strAbbrNo)
            Next
            rtnValue.Model = source.Model
            rtnValue.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            rtnValue.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            rtnValue.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' 更新フラグの解釈
            rtnValue.EditFlag = V55toV61.Common.CCommon.GetEditFlag(source.EditFlag)
            Return rtnValue
        End Function

    End Class
End Namespace
