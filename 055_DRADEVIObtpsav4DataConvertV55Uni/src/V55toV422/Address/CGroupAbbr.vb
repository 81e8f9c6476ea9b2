' Converts V55 group address entries to V422 ones. The list overload calls the single-entry
' Convert for each entry in source order. Each entry starts as a defaulted V422 object, gets its
' fields copied by name and its member number list rebuilt, and has its EditFlag mapped through
' Common.CCommon.GetEditFlag.
Namespace V55toV422.Address
    Public Class CGroupAbbr

        '<method summary>
        '指定されたコレクション情報をコピーし、新しいコレクション情報を取得します。
        '新規に取得する情報はすべて完全コピーにより取得されます。
        '<param Name="sourceList">コピー元の単票情報のコレクション</param>
        'Return (CAbbrCollection)：コピーした後の単票情報のコレクション
        '<method summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV422.Device.Address.CGroupAbbrCollection

            ' An empty source gives an empty collection rather than Nothing.
            Dim ret As New DataObjectV422.Device.Address.CGroupAbbrCollection

            For Each item As DataObjectV55.Device.Address.CGroupAbbr In sourceList
                ret.Add(CGroupAbbr.Convert(item))
            Next item

            Return ret

        End Function

        '<method summary>
        '指定された詳細情報を新たにコピーし、コピーした情報を返します。
        '新規に取得する情報はすべて完全コピーにより取得されます。
        '<param Name="source">変換元の詳細情報</param>
        'Return (CAbbr)：変換後の単票情報
        '<method summary>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV422.Device.Address.CGroupAbbr

            Dim ret As New DataObjectV422.Device.Address.CGroupAbbr
            ret.SetDefault(True)

            ret.GroupAbbrNo = source.GroupAbbrNo
            ret.Name = source.Name
            ret.SendGroup = source.SendGroup

            ' The member list is a new collection filled in source order, so duplicates and
            ' ordering are kept, and an empty source list gives an empty list.
            ret.AbbrNoList = New DataObjectV422.Device.Address.Parameter.CAbbrNoList
            Dim abbrNo As String
            For Each abbrNo In source.AbbrNoList
                ret.AbbrNoList.Add(abbrNo)
            Next abbrNo

            ret.Model = source.Model
            ' All three ReferLicence values are copied from the source here. CAbbr.ConvertItem, by
            ' contrast, fixes the use mode and the group number.
            ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return ret

        End Function

    End Class
End Namespace
