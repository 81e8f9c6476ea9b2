' Converts V54 group address entries to V66, one at a time or as a whole list. Each entry's fields
' are copied by hand onto a new object first reset with SetDefault(True), and EditFlag is then
' remapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V54toV66.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' Keeps every source entry in its original order; no entry is filtered out.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV54.Device.Address.CGroupAbbrCollection) As DataObjectV66.Device.Address.CGroupAbbrCollection
            'アドレス帳リストを用意する
            Dim lst As New DataObjectV66.Device.Address.CGroupAbbrCollection()

            For Each item As DataObjectV54.Device.Address.CGroupAbbr In sourceList
                lst.Add(Convert(item))
            Next
            Return lst
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV54.Device.Address.CGroupAbbr) As DataObjectV66.Device.Address.CGroupAbbr

            Dim groupAbbr As DataObjectV66.Device.Address.CGroupAbbr = New DataObjectV66.Device.Address.CGroupAbbr()

            groupAbbr.SetDefault(True)

            groupAbbr.GroupAbbrNo = source.GroupAbbrNo
            groupAbbr.Name = source.Name
            groupAbbr.SendGroup = source.SendGroup
            ' AbbrNoList gets a new list filled string by string, so the V66 entry does not share
            ' the source's list object.
            groupAbbr.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList()
            For Each strData As String In source.AbbrNoList
                groupAbbr.AbbrNoList.Add(strData)
            Next
            groupAbbr.Model = source.Model
            ' All three ReferLicence fields are copied from the source here, unlike the
            ' address-entry conversion, which fixes UseReferLicence and ReferGroupNo.
            groupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            groupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            groupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            'EditFlagの再設定
            groupAbbr.EditFlag = UnityToUnity.V54toV66.Common.CCommon.GetEditFlag(source.EditFlag)

            Return groupAbbr
        End Function
    End Class
End Namespace
