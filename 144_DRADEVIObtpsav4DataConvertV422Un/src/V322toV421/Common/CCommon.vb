' Holds shared helpers for V322-to-V421 conversion: mapping an edit flag between the two enum
' types and reading a Boolean from a string.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V322toV421.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            ' Each V322 flag maps to the V421 flag of the same name; a value matching no Case
            ' leaves without a Return, so the function yields the enum's default value.
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function


        '文字列をBoolean型へ変換する
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string compares equal to "", so both give False; other
            ' text goes to CBool, where "True" or "1" give True and text that is neither Boolean
            ' nor numeric throws InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

    End Class

End Namespace
