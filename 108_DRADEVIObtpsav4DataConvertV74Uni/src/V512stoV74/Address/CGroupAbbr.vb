' Converts address book group abbreviation entries from V512s to V74 data objects, one item at a
' time. The list overload calls the single-item overload for every entry in order, with no
' filtering. Each item starts from SetDefault(True). It then gets its number, name, send group,
' model, member number list and licence fields copied explicitly, and ends with its edit flag
' mapped through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V512stoV74.Common.CCommon

Namespace V512stoV74.Address

    ''' <summary>
    ''' アドレス帳グループ短縮の変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' アドレス帳グループ短縮リストの変換クラス
        ''' </summary>
        ''' <param name="sourceList">変換元アドレス帳グループ短縮リスト</param>
        ''' <returns>変換先アドレス帳グループ短縮リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CGroupAbbrCollection) As DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim ret As New DataObjectV74.Device.Address.CGroupAbbrCollection
            For Each src As DataObjectV512s.Device.Address.CGroupAbbr In sourceList
                ret.Add(Convert(src))
            Next
            Return ret
        End Function

        ''' <summary>
        ''' アドレス帳グループ短縮の変換クラス
        ''' </summary>
        ''' <param name="source">変換元アドレス帳グループ短縮</param>
        ''' <returns>変換先アドレス帳グループ短縮</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr
            Dim ret As New DataObjectV74.Device.Address.CGroupAbbr
            ret.SetDefault(True)
            ret.GroupAbbrNo = source.GroupAbbrNo
            ret.Name = source.Name
            ret.SendGroup = source.SendGroup
            ' The member list is replaced by a new one and refilled string by string. The result
            ' shares no list object with the source, and an empty source list gives an empty list.
            ret.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList
            For Each strAbbrNo As String In source.AbbrNoList
                ret.AbbrNoList.Add(strAbbrNo)
            Next
            ret.Model = source.Model
            ' All three licence values are copied from the source, unlike abbreviation entries,
            ' where the use mode and group number are forced.
            ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ret.EditFlag = GetEditFlag(source.EditFlag)
            Return ret
        End Function

    End Class

End Namespace
