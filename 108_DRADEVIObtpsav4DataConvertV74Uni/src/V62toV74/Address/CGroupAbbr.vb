' Converts V62 group address-book entries into V74 objects, either singly or as a whole
' collection, and the collection overload calls the single-item Convert once per element in source
' order. Each item starts from SetDefault(True) defaults and then gets explicit field copies, a
' rebuilt number list and an edit flag converted by GetEditFlag.
Option Explicit On
Option Strict On
Imports DataConvertV62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V62toV74.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DataConvertV62.Device.Address.CGroupAbbrCollection) _
                                                    As DataObjectV74.Device.Address.CGroupAbbrCollection

        Dim destList As New DataObjectV74.Device.Address.CGroupAbbrCollection

        Dim item As DataConvertV62.Device.Address.CGroupAbbr
        For Each item In sourceList
            destList.Add(Convert(item))
        Next
        Return destList

    End Function


    Public Shared Function Convert(ByVal source As DataConvertV62.Device.Address.CGroupAbbr) _
                                                                As DataObjectV74.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV74.Device.Address.CGroupAbbr
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new list is built and filled string by string, so the V74 entry never shares the V62
        ' list object; an empty source list gives an empty list.
        dest.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList
        Dim item As String
        For Each item In source.AbbrNoList
            dest.AbbrNoList.Add(item)
        Next
        dest.Model = source.Model

        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
