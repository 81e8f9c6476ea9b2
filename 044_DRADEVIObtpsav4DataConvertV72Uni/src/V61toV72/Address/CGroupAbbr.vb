' Converts V61 group-abbreviation entries and collections into new V72 objects by copying each
' field by hand. The collection overload keeps source order and converts every entry. The
' single-entry overload starts from SetDefault(True) and copies the group number, name, send
' group, member list, model and all three licence fields. It then maps the edit flag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V61toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter

Namespace V61toV72.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV61.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection

            Dim retList As New DataObjectV72.Device.Address.CGroupAbbrCollection

            For Each addr As DataObjectV61.Device.Address.CGroupAbbr In sourceList
                retList.Add(Convert(addr))
            Next

            Return retList

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV61.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr

            Dim retAddr As New DataObjectV72.Device.Address.CGroupAbbr
            retAddr.SetDefault(True)


            retAddr.GroupAbbrNo = source.GroupAbbrNo
            retAddr.Name = source.Name
            retAddr.SendGroup = source.SendGroup

            ' A new member list is built and filled string by string in source order, so the V72
            ' entry holds its own list object rather than the V61 one.
            retAddr.AbbrNoList = New CAbbrNoList
            For Each strTemp As String In source.AbbrNoList
                retAddr.AbbrNoList.Add(strTemp)
            Next

            retAddr.Model = source.Model
            retAddr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            retAddr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            retAddr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            'EditFlag
            retAddr.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return retAddr

        End Function


    End Class
End Namespace
