' Converts V50 group address entries into V72 entries. The collection overload runs each item
' through the single-item Convert in source order, with no filtering. The single-item Convert
' starts from a SetDefault(True) object, copies the number, name, send group and model, rebuilds
' the address-number list item by item, copies all three referral-licence fields, and maps
' EditFlag through CCommon.GetEditFlag.
Option Explicit On
Option Strict On

Namespace V50toV72.Address
Public Class CGroupAbbr
#Region " データオブジェクト変換処理 "

    ''' <summary>
    ''' データの変換 (データオブジェクト->データオブジェクト)
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクトのコレクション</param>
    ''' <returns>変換先オブジェクトのコレクション</returns>
    Public Shared Function Convert( _
        ByVal sourceList As DataObjectV50.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection

        Dim destList As New DataObjectV72.Device.Address.CGroupAbbrCollection
        For Each abbr As DataObjectV50.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(abbr))
        Next
        Return destList

    End Function

    ''' <summary>
    ''' データの変換 (データオブジェクト->データオブジェクト)
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CGroupAbbr) _
        As DataObjectV72.Device.Address.CGroupAbbr
        Dim dest As DataObjectV72.Device.Address.CGroupAbbr


        'データオブジェクトの生成
        dest = New DataObjectV72.Device.Address.CGroupAbbr
        '属性情報クラスの変換
        dest.SetDefault(True)
        'ｸﾞﾙｰﾌﾟ番号
        dest.GroupAbbrNo = source.GroupAbbrNo
        'ｸﾞﾙｰﾌﾟ名称
        dest.Name = source.Name
        '宛先設定-送信先の種類
        dest.SendGroup = source.SendGroup
        '宛先設定-アドレス番号リスト
        dest.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList()
        ' The V72 list is a new object filled string by string in source order, so an empty source
        ' list gives an empty list.
        For Each strItem As String In source.AbbrNoList
            dest.AbbrNoList.Add(strItem)
        Next
        '機種
        dest.Model = source.Model
        '参照ライセンス
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        ' All three licence fields come from the source, unlike CAbbr.ConvertItem, which fixes the
        ' group number and usage.
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function


#End Region
End Class
End Namespace
