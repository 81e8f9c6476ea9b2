' Maps a V65 edit-flag enum value to the V72 enum value of the same name.
Namespace V65toV72.Common
Public Class CCommon

    ''' <summary>
    ''' 比較設定を展開するフラグの取得処理
    ''' </summary>
    ''' <param name="objEditFlag">読込設定</param>
    ''' <returns>比較設定を展開するフラグ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

        'V65からV72への変換
        Dim returnFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

        ' Each listed V65 member returns its namesake; for example, V65 Deleted returns V72
        ' Deleted.
        Select Case objEditFlag
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' Reached only for a value that none of the seven cases match; returnFlag is never
        ' assigned, so the result is the V72 enum's zero value.
        Return returnFlag

    End Function

End Class
End Namespace
