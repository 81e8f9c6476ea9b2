' Shared helpers for the V32-to-V64 converters: they map the V32 edit flag enum onto the V64 one
' and turn V32 string flags into Booleans.
Namespace V32toV64.Common
    ''' <summary>
    ''' 共通機能クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグの取得
        ''' </summary>
        ''' <param name="objEditFlag">変換前の編集フラグ</param>
        ''' <returns>変換後の編集フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) _
                                          As v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag
            '変数定義
            Dim objNewEditFlag As v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag = Nothing
            ' Each V32 flag is matched by name to the V64 member of the same name, so the result
            ' does not depend on the two enums having equal numeric values.
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                ' Any flag not listed, such as a number outside the V32 enum, returns
                ' objNewEditFlag, which was set to Nothing and therefore holds the V64 enum's zero
                ' value.
                Case Else
                    Return objNewEditFlag
            End Select
        End Function

        ''' <summary>
        ''' Boolean変換処理
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB, comparing with "" is also true for a Nothing string, so both empty and
            ' missing text give False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text ("0" gives
                ' False, "1" gives True); any other text throws InvalidCastException to the
                ' caller.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
