' Converts V345 group abbreviated-address entries to V72, either one at a time or as a whole
' collection in source order. Each member is copied explicitly onto a V72 object that starts from
' SetDefault(True), and the edit flag is translated through CCommon.GetEditFlag.
Namespace V345toV72.Address
Public Class CGroupAbbr
    ''' <summary>
    ''' CGroupAbbrConverter::Convert(Collection)
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection
        Dim destList As New DataObjectV72.Device.Address.CGroupAbbrCollection
        For Each Data As DataObjectV345.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(Data))
        Next
        Return destList
    End Function
    

    ''' <summary>
    ''' CGroupAbbrConverter::Convert(Item)
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV72.Device.Address.CGroupAbbr
        dest.SetDefault(True)
        'メンバコピー
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is built and each number is appended in order, so dest never holds the
        ' source's list object.
        dest.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList
        For Each No As String In source.AbbrNoList
            dest.AbbrNoList.Add(No)
        Next
        dest.Model = source.Model
        ' All three licence values come from the source here, with nothing fixed.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        dest.EditFlag = DataConvertV72.UnityToUnity.V345toV72.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
        
    End Function
End Class
End Namespace
