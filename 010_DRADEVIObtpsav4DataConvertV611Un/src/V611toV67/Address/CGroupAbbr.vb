' Converts V6.11 group entries (CGroupAbbr) into V6.7 ones, either one item or a whole collection
' at a time. The collection overload calls the item overload for each entry in order. The item
' overload starts from SetDefault values, then copies each field by hand, rebuilds the number list
' and carries the ReferLicence values over unchanged.
Namespace V611toV67.Address

    ''' <summary>
    ''' [Unity] アドレス帳 短縮のクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr


        ''' <summary>
        ''' [Unity] アドレス帳 短縮のコレクションを受取り、[Unity]V6.7に変換したコレクションを返却する関数
        ''' </summary>
        ''' <param name="sourceList">[Unity] アドレス帳 短縮のコレクション</param>
        ''' <returns>[Unity] アドレス帳 短縮のコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV611.Device.Address.CGroupAbbrCollection) As DataObjectV67.Device.Address.CGroupAbbrCollection
            ' Every entry is converted with no filtering, in source order; an empty source yields
            ' an empty collection.
            Dim objNewClass As New DataObjectV67.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV611.Device.Address.CGroupAbbr In sourceList
                objNewClass.Add(CGroupAbbr.Convert(source))
            Next
            Return objNewClass
        End Function

        ''' <summary>
        ''' [Unity] アドレス帳 短縮のクラスを受取り、[Unity]V6.7に変換したクラスを返却する関数
        ''' </summary>
        ''' <param name="source">[Unity] アドレス帳 短縮のクラス</param>
        ''' <returns>[Unity] アドレス帳 短縮のクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV611.Device.Address.CGroupAbbr) As DataObjectV67.Device.Address.CGroupAbbr
            Dim objNewClass As New DataObjectV67.Device.Address.CGroupAbbr
            ' 初期値値をセット
            objNewClass.SetDefault(True)

            objNewClass.GroupAbbrNo = source.GroupAbbrNo
            objNewClass.Name = source.Name
            objNewClass.SendGroup = source.SendGroup
            ' A new list is built rather than the source list being assigned. Each number string
            ' is added in source order, so the V6.7 group does not hold the V6.11 list object.
            objNewClass.AbbrNoList = New DataObjectV67.Device.Address.Parameter.CAbbrNoList()
            Dim AbbrNo As String
            For Each AbbrNo In source.AbbrNoList
                objNewClass.AbbrNoList.Add(AbbrNo)
            Next
            objNewClass.Model = source.Model
            ' All three ReferLicence values are copied from source, unlike CAbbr.ConvertItem,
            ' which forces "Level" and group "0". The values are written into the ReferLicence
            ' object already on objNewClass.
            objNewClass.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            objNewClass.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            objNewClass.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' 設定FLAGをコピー
            objNewClass.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return objNewClass
        End Function


    End Class

End Namespace
