' Converts V55 group address-book entries to V54 by copying each field by hand onto a defaulted
' V54 object; the collection overload keeps every entry in source order. Unlike CAbbr, the
' reference-licence values are copied unchanged, and no send-mode filter is applied.
Namespace V55toV54.Address
    Public Class CGroupAbbr

        ''' <summary>コレクションのグループアドレス帳情報の変換
        ''' </summary>
        ''' <param name="sourceList">グループアドレス帳情報元モデル集合</param>
        ''' <returns>グループアドレス帳情報モデル集合</returns>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV54.Device.Address.CGroupAbbrCollection
            ' Produces one V54 entry per source entry in the same order; an empty source yields an
            ' empty list.
            Dim destList As New DataObjectV54.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV55.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next source

            Return destList
        End Function

        ''' <summary>グループアドレス帳情報の変換
        ''' </summary>
        ''' <param name="source">グループアドレス帳情報元</param>
        ''' <returns>グループアドレス帳情報</returns>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV54.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV54.Device.Address.CGroupAbbr

            ' SetDefault(True) runs first, so members not assigned below keep their default
            ' values.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built and filled string by string, so the result does not share the
            ' V55 list object.
            dest.AbbrNoList = New DataObjectV54.Device.Address.Parameter.CAbbrNoList
            For Each strWork As String In source.AbbrNoList
                dest.AbbrNoList.Add(strWork)
            Next strWork
            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo     'CGroupとしての比較はされないため、AbbrNoの依存関係は処理しない。
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel    'CGroupとしての比較はされないため、AbbrNoの依存関係は処理しない。
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence      'CGroupとしての比較はされないため、AbbrNoの依存関係は処理しない。
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
