' Shared helpers for the V322-to-V521 converters: one maps the old edit-flag enum onto the new one
' member by member, and the other turns the old string-typed switches into Booleans.
Imports EditFlagV322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
Imports EditFlagV521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

Namespace V322toV521.Common

    '*********************************************************************************************
    ' クラス名
    '
    ' 機能：変換共通クラス
    '*********************************************************************************************
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグを現バージョンに変換する
        ''' </summary>
        ''' <param name="objEditFlag">前バージョンの編集フラグ</param>
        ''' <returns>現バージョンの編集フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As EditFlagV322) As EditFlagV521
            ' A V322 value that matches none of the cases leaves enmEditFlag unassigned, so the
            ' new enum's default zero value is returned. Only the first matching Case runs.
            Dim enmEditFlag As EditFlagV521
            Select Case objEditFlag
                Case EditFlagV322.Appended
                    enmEditFlag = EditFlagV521.Appended
                Case EditFlagV322.Registered
                    enmEditFlag = EditFlagV521.Registered
                Case EditFlagV322.Modified
                    enmEditFlag = EditFlagV521.Modified
                Case EditFlagV322.Deleted
                    enmEditFlag = EditFlagV521.Deleted
                Case EditFlagV322.Registered
                    enmEditFlag = EditFlagV521.Registered
                Case EditFlagV322.Appended
                    enmEditFlag = EditFlagV521.Appended
                Case EditFlagV322.Appended
                    enmEditFlag = EditFlagV521.Appended
            End Select
            Return enmEditFlag
        End Function

        ''' <summary>
        ''' 文字列をBooleanに変換する（空文字はFalse）
        ''' </summary>
        ''' <param name="strParam">変換する文字列</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also compares equal to "", so both empty and Nothing give
            ' False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text, where "0"
                ' gives False and any other number gives True; any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

    End Class

End Namespace
