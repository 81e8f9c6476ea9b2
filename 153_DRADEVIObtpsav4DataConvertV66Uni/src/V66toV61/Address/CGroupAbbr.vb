' Converts V66 group address entries to V61 one to one and without filtering. Each item gets
' SetDefault(True), then explicit copies of its number, name, send group, member list, model and
' access rights, and finally the mapped EditFlag.
Option Explicit On
Option Strict On


Namespace V66toV61.Address
''' <summary>
''' グループ短縮設定
''' </summary>
Public Class CGroupAbbr

    ''' <summary>
    ''' 短縮設定変換用
    ''' </summary>
    ''' <param name="sourceList">短縮設定コレクション</param>
    ''' <returns>字点登録設定コレクション</returns>
    Public Shared Function Convert(sourceList As DataObjectV66.Device.Address.CGroupAbbrCollection) As DataObjectV61.Device.Address.CGroupAbbrCollection
        Dim dest As New DataObjectV61.Device.Address.CGroupAbbrCollection

        For Each source As DataObjectV66.Device.Address.CGroupAbbr In sourceList
            dest.Add(Convert(source))
        Next

        Return dest
    End Function

    ''' <summary>
    ''' 短縮設定変換用
    ''' </summary>
    ''' <param name="source">短縮設定</param>
    ''' <returns>字点登録設定</returns>
    Public Shared Function Convert(source As DataObjectV66.Device.Address.CGroupAbbr) As DataObjectV61.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV61.Device.Address.CGroupAbbr

        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is built and filled with each member number in source order, so the V61 entry
        ' does not hold the V66 list object.
        dest.AbbrNoList = New DataObjectV61.Device.Address.Parameter.CAbbrNoList
        For Each s As String In source.AbbrNoList
            dest.AbbrNoList.Add(s)
        Next
        dest.Model = source.Model
        ' Access rights are copied field by field here, unlike CAbbr.ConvertItem, which fixes them
        ' to "Level" and "0".
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
