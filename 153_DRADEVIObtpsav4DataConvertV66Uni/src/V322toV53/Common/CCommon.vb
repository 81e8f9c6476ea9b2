' Shared helpers used by the V322toV53 converters for values stored differently in the two models.
' GetEditFlag maps an edit-flag enum member to the V53 member of the same name. ChengeBoolean
' turns the string flags of the V322 model into the Boolean values of the V53 Is* properties.
Namespace V322toV53.Common
    Public Class CCommon

        '#0028030: [MFP側仕様変更]認証情報項目のEditFlagの状態
        ''' <summary>
        ''' EditFlagの値を設定する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' A V322 flag that matches none of the cases below falls through and returns this
            ' value, which is the zero (default) member of the V53 enum.
            GetEditFlag = Nothing

            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' 文字列Booleanへ変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB a Nothing string also compares equal to "", so Nothing and empty both give
            ' False. Other text goes through CType, which accepts "True" or "False" in any letter
            ' case and numeric text (nonzero is True). Any other text, such as "yes", throws
            ' InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If

        End Function

    End Class
End Namespace
