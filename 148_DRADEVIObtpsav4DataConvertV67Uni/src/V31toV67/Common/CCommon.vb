' Shared helpers for the V31-to-V67 converters: one maps V31 edit flags onto the V67 enum member
' of the same name, the other turns V31 string flags into Booleans.
Option Explicit On 
Option Strict On

Namespace V31toV67.Common
    Public Class CCommon

        '-------------------------------------------------------------------------------
        '	機能：EditFlagを取得するメソッド
        '	引数：objEditFlag  : V31のEditFlag
        '	戻値：V67のEditFlag
        '-------------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

            ' Mapping is by member name, so it holds however either enum numbers its members.
            Select Case objEditFlag
                Case V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    ' Any other V31 value yields Nothing, which for an enum return type becomes
                    ' the V67 enum's default value rather than an error.
                    Return Nothing
            End Select

        End Function

        '-------------------------------------------------------------------------------
        '	機能：文字列のフラグをBooleanにチェンジする
        '	引数：strParam  : 変換する文字列
        '-------------------------------------------------------------------------------
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim Ret As Boolean
            ' Nothing also takes this branch, since VB string equality treats Nothing as equal to
            ' an empty string.
            If (strParam = "") Then
                Ret = False
            Else
                ' CType follows VB string-to-Boolean rules: "True" or "False" in any case, or a
                ' numeric string where non-zero gives True, so "1" gives True and "0" gives False;
                ' any other text throws InvalidCastException.
                Ret = CType(strParam, Boolean)
            End If
            Return Ret
        End Function

    End Class
End Namespace
