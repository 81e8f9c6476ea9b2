' Shared helpers used across the v3.2.2-to-V5.3 converters: one maps edit-flag enums member by
' member, and the other turns a text flag into a Boolean.
Namespace V322toV53.Common

    Public Class CCommon
        ' 汎用変換処理

        ''' <summary>
        ''' 編集フラグを変換する
        ''' </summary>
        ''' <param name="objEditFlag">変換元EditFlag</param>
        ''' <returns>変換先EditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) _
                                         As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Each v3.2.2 member maps to the V5.3 member of the same name, so the match is by
            ' member and not by numeric value.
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

            ' A value outside the seven listed members falls through here, and Nothing converts to
            ' the V5.3 enum's zero value.
            Return Nothing
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string compares equal to "", so both null and empty text give False.
            If strParam = "" Then
                Return False
            End If
            ' CType accepts "True" or "False" in any letter case as well as numeric text, where
            ' "0" gives False and any other number gives True; any other text throws
            ' InvalidCastException.
            Return CType(strParam, Boolean)
        End Function
    End Class

End Namespace
