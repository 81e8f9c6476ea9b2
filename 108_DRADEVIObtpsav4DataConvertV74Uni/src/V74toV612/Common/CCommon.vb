Option Strict On
Option Explicit On
Option Infer Off

Namespace V74toV612.Common
    ''' <summary>
    ''' Shared value mappings used by the V74 to V612 conversion.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' 変更フラグコンバート
        ''' </summary>
        ''' <param name="objEditFlag">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' An edit flag not listed below leaves objEdit at the enum's zero value.
            Dim objEdit As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ADD
                    '追加
                    objEdit = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.ADD

                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NOTEDIT
                    '編集なし
                    objEdit = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NOTEDIT

                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    '更新
                    objEdit = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.UPDATE

                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.DELETE
                    '削除
                    objEdit = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.DELETE

                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OVERWRITE
                    '上書き
                    objEdit = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OVERWRITE

                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.RENAME
                    'リネーム
                    objEdit = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.RENAME

                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.PRIORITY
                    '優先度
                    objEdit = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.PRIORITY

            End Select

            Return objEdit
        End Function

        Public Shared Function ConvertFunctionLimitV74toV612forPrint(ByVal source As String, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' Only the exact, case-sensitive string "Off" stays off. Any other value, Nothing
            ' included, becomes full or black-only permission. For example, "On" with
            ' BulkFunctionConvertTrueIsColor False returns "BlackOnly".
            If "Off".Equals(source) Then
                Return "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function
    End Class
End Namespace
