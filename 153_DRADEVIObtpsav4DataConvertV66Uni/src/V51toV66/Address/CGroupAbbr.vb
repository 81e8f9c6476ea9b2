' Converts address-book group entries from V51 to V66 objects, one entry at a time or a whole
' collection in source order. Each entry starts from V66 defaults. It then receives its fields
' copied by hand, a rebuilt abbreviation-number list and the edit flag mapped by GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V51toV66.Common.CCommon

Namespace V51toV66.Address

    Public Class CGroupAbbr
#Region "Convert V51 to V66"
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CGroupAbbrCollection) As DataObjectV66.Device.Address.CGroupAbbrCollection
            Dim dest As New DataObjectV66.Device.Address.CGroupAbbrCollection
            For Each item As DataObjectV51.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(item))
            Next
            Return dest
        End Function
        Public Overloads Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CGroupAbbr) As DataObjectV66.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV66.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is created and every number string is added in order, so the V66 entry
            ' shares no list object with the source.
            dest.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList
            Dim strItem As String
            For Each strItem In source.AbbrNoList
                dest.AbbrNoList.Add(strItem)
            Next
            dest.Model = source.Model
            ' All three licence values are copied unchanged from the source, unlike the
            ' abbreviation converter, which forces fixed values.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region
    End Class
End Namespace
