' Converts group entries from V421 to V41 by copying each member explicitly onto a defaulted V41
' object. The collection overload converts every entry in source order through the single-item
' overload.
Namespace V421toV41.Address
Public Class CGroupAbbr

#Region "Methods"


    ''' <summary>
    ''' リストの一括変換
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CGroupAbbrCollection) As DataObjectV41.Device.Address.CGroupAbbrCollection
        Dim list As New DataObjectV41.Device.Address.CGroupAbbrCollection

        For Each tmpSourceGroupAbbr As DataObjectV421.Device.Address.CGroupAbbr In sourceList
            list.Add(Convert(tmpSourceGroupAbbr))
        Next

        Return list

    End Function

    ''' <summary>
    ''' アイテムの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CGroupAbbr) As DataObjectV41.Device.Address.CGroupAbbr

        Dim dest As New DataObjectV41.Device.Address.CGroupAbbr
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new AbbrNoList is created and filled with the source strings in their original order,
        ' so the two entries never share a list object.
        dest.AbbrNoList = New DataObjectV41.Device.Address.Parameter.CAbbrNoList

        For Each tmpString As String In source.AbbrNoList
            dest.AbbrNoList.Add(tmpString)
        Next

        dest.Model = source.Model

        ' Unlike CAbbr.ConvertItem, this copies all three reference-licence fields from source. It
        ' writes into dest.ReferLicence without creating it, so it relies on SetDefault(True)
        ' having allocated that object.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

End Class
End Namespace
