' Provides stateless helpers for the 2.3→3.2 conversion: one maps edit flags between the two
' versions' enumerations by member name, and one turns a string into a Boolean that defaults to
' False when the string is empty.
Namespace V23toV32.Common

    ''' <summary>
    '''データオブジェクトバージョン2.3→3.2変換モジュールクラス(共通部)
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ変換メソッドです
        ''' </summary>
        ''' <param name="objEditFlag">変換前の編集フラグを設定します</param>
        ''' <returns>変換後の編集フラグが返ります</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            ' Each listed 2.3 flag maps to the 3.2 member with the same name. A value not listed
            ' falls out of the Select without a Return, so the function yields the 3.2 enum's
            ' default (zero) value; any new 2.3 flag needs its own Case to map.
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' 文字列をBoolean型に変換します (Boolean.Parseメソッドでは空文字列でエラーとなる為)
        ''' </summary>
        ''' <param name="strParam">変換前の文字列を設定します</param>
        ''' <returns>変換後の値が返ります</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, comparing a string with "" with = is also True when the string is Nothing, so
            ' a null input returns False just like an empty one.
            If strParam = "" Then
                ChengeBoolean = False    '空文字はFalse
            Else
                ' CBool accepts "True" and "False" in any letter case, as well as numeric strings:
                ' "0" gives False and "1" gives True. Any other text, for example "yes", throws
                ' InvalidCastException.
                ChengeBoolean = CBool(strParam) 'それ以外(True or False)は通常変換
            End If
        End Function

    End Class

End Namespace
