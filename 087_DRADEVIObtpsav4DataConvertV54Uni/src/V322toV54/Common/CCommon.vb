' Shared helpers for the V322-to-V54 converters: one translates the edit-state enum, the other
' turns the string flags of V322 objects into Booleans.
Namespace V322toV54.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグ変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag
            ' Maps each of the seven V322 edit states to the V54 state of the same name; a value
            ' matching none of them leaves the function without a Return, so the caller gets the
            ' V54 enum's default value, zero.
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' 文字列をブール値に変換する
        ''' </summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnReturn As Boolean = False
            ' In Visual Basic a Nothing string also equals "", so both empty and missing flags
            ' give False without reaching CBool.
            If strParam = "" Then
                Return blnReturn
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text such as "0" or
            ' "1", where nonzero is True; other text raises InvalidCastException.
            blnReturn = CBool(strParam)

            Return blnReturn
        End Function
    End Class
End Namespace
