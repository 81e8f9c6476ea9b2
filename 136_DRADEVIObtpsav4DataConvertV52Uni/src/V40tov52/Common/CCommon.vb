' Shared helpers for the v40 to v52 converters: one turns a v40 flag string into a Boolean, and
' the other maps a v40 edit-flag value onto the v52 member of the same name.
Option Strict On


Namespace V40tov52.Common
    ''' <summary>
    ''' 変換用の共通処理
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 文字列をBooleanに変換します
        ''' </summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>変換後の値（空文字の場合はFalse）</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, comparing Nothing with "" gives True, so a missing string also returns False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case and numeric text, where "0" gives
                ' False and "1" or "-1" gives True; any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' 編集フラグの変換をします
        ''' </summary>
        ''' <param name="objEditFlag">変換元編集フラグ</param>
        ''' <returns>変換後編集フラグ</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV52.Device.Common.CEnumDefine.EEditFlag
            ' Select Case takes the first matching arm, so Modified, Registered, Deleted and
            ' Appended each map to their first Case. A value outside these four falls out of the
            ' Select, and the function returns the default value of the v52 enum.
            Select Case objEditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function

    End Class

End Namespace
