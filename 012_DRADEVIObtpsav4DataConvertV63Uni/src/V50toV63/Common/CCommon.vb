' Maps a V50 edit-state value to the V63 edit-state value of the same name.
Namespace V50toV63.Common
    ''' <summary>
    ''' Common クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' 編集状態を返します
        ''' </summary>
        ''' <param name="objEditFlag">編集状態</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            ' Seven states are matched member by member rather than by casting the number, so V50
            ' Deleted becomes V63 Deleted whatever their numeric values are. There is no Case
            ' Else: any other value reaches End Function without a Return, so the result is the
            ' V63 enum's default, its zero value.
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class

End Namespace
