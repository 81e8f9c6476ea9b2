' Converts V55 group address book entries into V50 ones, either singly or as a whole collection.
' Each field is copied explicitly onto a V50 object that already holds its defaults, and the edit
' flag is mapped through GetEditFlag.
Namespace V55toV50.Address
Public Class CGroupAbbr
    ''' <summary>
    ''' グループアドレス帳コレクション変換処理（全件変換）
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換されたグループアドレス帳コレクション</returns>
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV50.Device.Address.CGroupAbbrCollection
        ' Every source entry is converted, with no filtering, and source order is kept.
        Dim destList As New DataObjectV50.Device.Address.CGroupAbbrCollection

        For Each source As DataObjectV55.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' アドレス帳変換処理（全件変換）
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換されたグループアドレス帳オブジェクト</returns>
    Public Overloads Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV50.Device.Address.CGroupAbbr

        'グループアドレス帳オブジェクトの生成
        Dim dest As New DataObjectV50.Device.Address.CGroupAbbr
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is built and filled item by item. The V50 entry therefore holds the same
        ' member numbers in the same order without sharing the V55 list object.
        dest.AbbrNoList = New DataObjectV50.Device.Address.Parameter.CAbbrNoList
        For Each item As String In source.AbbrNoList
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
