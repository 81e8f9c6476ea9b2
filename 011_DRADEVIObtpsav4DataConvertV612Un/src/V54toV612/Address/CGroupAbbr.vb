' Converts V54 group abbreviation entries into V612 ones. The collection overload maps each entry
' in order through the single-item overload. That overload starts from V612 defaults, copies the
' group fields, the member abbreviation numbers and the reference-licence settings, then maps
' EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V54toV612.Common

Namespace V54toV612.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DataObjectV54.Device.Address.CGroupAbbrCollection) As DataObjectV612.Device.Address.CGroupAbbrCollection
        Dim retValue As New DataObjectV612.Device.Address.CGroupAbbrCollection
        Dim sourceItem As DataObjectV54.Device.Address.CGroupAbbr

        For Each sourceItem In sourceList
            retValue.Add(Convert(sourceItem))
        Next

        Return retValue

    End Function

        Public Shared Function Convert(ByVal source As DataObjectV54.Device.Address.CGroupAbbr) As DataObjectV612.Device.Address.CGroupAbbr

            Dim retValue As New DataObjectV612.Device.Address.CGroupAbbr
            retValue.SetDefault(True)
            retValue.GroupAbbrNo = source.GroupAbbrNo
            retValue.Name = source.Name
            retValue.SendGroup = source.SendGroup
            ' A new list is built instead of reusing the source's, and each member number is added
            ' in the source's order.
            retValue.AbbrNoList = New DataObjectV612.Device.Address.Parameter.CAbbrNoList
            For Each itemAbbrNo As String In source.AbbrNoList
                retValue.AbbrNoList.Add(itemAbbrNo)
            Next

            retValue.Model = source.Model

            ' All three reference-licence values come from the source here, unlike
            ' CAbbr.ConvertItem, which fixes UseReferLicence and ReferGroupNo.
            retValue.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            retValue.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            retValue.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            retValue.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return retValue
        End Function

    End Class
End Namespace
