' Provides two shared helpers for V2.3 to V3.22 conversion. One maps an edit-state flag to the
' V3.22 flag of the same name; the other turns a text parameter into a Boolean.
Imports Dev = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports Ex = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace V23toV322.Common

    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As Dev.Common.CEnumDefine.EEditFlag) As Ex.CEnumDefine.EEditFlag

            ' Each of the seven handled V2.3 flags maps to the V3.22 member with the same name.
            ' Any other value matches no Case, so the function ends without a Return and yields
            ' the V3.22 enum's default (zero) value.
            Select Case (objEditFlag)
                Case Dev.Common.CEnumDefine.EEditFlag.Modified
                    Return Ex.CEnumDefine.EEditFlag.Modified
                Case Dev.Common.CEnumDefine.EEditFlag.Appended
                    Return Ex.CEnumDefine.EEditFlag.Appended
                Case Dev.Common.CEnumDefine.EEditFlag.Deleted
                    Return Ex.CEnumDefine.EEditFlag.Deleted
                Case Dev.Common.CEnumDefine.EEditFlag.Registered
                    Return Ex.CEnumDefine.EEditFlag.Registered
                Case Dev.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return Ex.CEnumDefine.EEditFlag.NotRegistered
                Case Dev.Common.CEnumDefine.EEditFlag.OnError
                    Return Ex.CEnumDefine.EEditFlag.OnError
                Case Dev.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return Ex.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        '------------------------------------------------------------------------------------------
        ' 概要：文字列パラメータをBooleanへ変換する
        ' 備考：文字列の""をFalseへ変換する・"False"はFalseへ変換する事
        '------------------------------------------------------------------------------------------
        ' ・変更内容
        '------------------------------------------------------------------------------------------
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB string equality treats Nothing as equal to "", so a Nothing argument also returns
            ' False. Other text goes through the implicit String-to-Boolean conversion: "True" and
            ' "False" are matched case-insensitively, numeric text is False only for zero (e.g.
            ' "0" gives False, "2" gives True), and any other text throws InvalidCastException.
            If strParam = "" Then
                ' ""の場合はFalseへ変換する
                Return False
            Else
                ' 上記以外は文字列をBooleanへ変換する
                Return strParam
            End If

        End Function

    End Class

End Namespace
