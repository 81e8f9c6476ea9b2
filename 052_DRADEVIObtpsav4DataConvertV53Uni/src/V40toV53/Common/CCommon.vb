' Holds the shared helpers that the V4.0 to V5.3 converters use. One translates an edit flag
' between the two versions' enum types; the other turns the string flags of the V4.0 objects into
' Boolean values for the V5.3 Is* properties.
Namespace V40toV53.Common
    ''' <summary>
    ''' 共有クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' V53.Device.Common.CEnumDefine.EEditFlagへの変換
        ''' </summary>
        ''' <param name="objEditFlag">変換元</param>
        ''' <returns>V53.Device.Common.CEnumDefine.EEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Maps each V4.0 edit flag to the V5.3 member of the same name. A value outside these
            ' seven cases matches no branch, so the function ends without a Return and yields the
            ' default (zero) value of the V5.3 enum.
            Select Case objEditFlag
                Case V4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="strParam">変換文字列</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string compares equal to String.Empty, so both null and
            ' empty input return False without reaching CBool.
            If strParam = String.Empty Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, or a numeric string where any
            ' non-zero value gives True. Any other text throws InvalidCastException back to the
            ' converter that called it.
            Return CBool(strParam)
        End Function

    End Class
End Namespace
