' Shared helpers for the V40-to-V63 conversion. GetEditFlag maps the V40 edit-flag enum onto the
' V63 one, member by member. ChengeBoolean turns the string flags stored in V40 objects into
' Booleans.
Namespace V40toV63.Common

    '/// <summary>
    '/// 共通処理クラス
    '/// </summary>
    Public Class CCommon

        '/// <summary>
        '/// 変入Enum定義
        '/// </summary>
        '/// <param name="objEditFlag">編集フラグ</param>
        '/// <returns>変換された編集フラグ</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven named V40 flags maps to the V63 member with the same name.
            Select Case objEditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' An unmatched value falls through with no Return, so the function yields the
                ' default value of the V63 enum.
                Case Else

            End Select

        End Function

        '/// <summary>
        '/// sring形式をboolean形式に変入
        '/// </summary>
        '/// <param name="strParam">変入strings</param>
        '/// <returns>boolean値</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic, Nothing compares equal to "", so a null string and an empty string
            ' both give False.
            If strParam = "" Then Return False
            ' Uses Visual Basic string conversion: "True" and "False" in any letter case convert
            ' directly, numeric text gives True when it is non-zero, and any other text throws
            ' InvalidCastException.
            Return CType(strParam, Boolean)

        End Function


    End Class
End Namespace
