' Holds shared helpers for the V31 to V53 converters: one maps a V31 edit flag to the V53 enum,
' the other turns a setting string into a Boolean.
Imports System
Namespace V31toV53.Common
Public Class CCommon

#Region "各VBコード間で使用する可能性のある共通処理をまとめる"

    ''' <summary>ENUMチェンジ</summary>
    ''' <param name="objEditFlag"></param>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Dim objNewEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        '選択項目の設定値が EDIT_FLAG_NULL(Disable) なら、選択値はDisable固定
        Select Case objEditFlag
            ' A Modified input maps to the V53 Modified value; an input that matches no Case
            ' leaves objNewEditFlag unassigned, so the enum's default value is returned.
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified '管理者(VC,V30,V31)
                'Admin権限
                objNewEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified '管理者(V23)
                'BSD Admin権限
                objNewEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                '禁止
                objNewEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified '管理者(VC,V30,V31)
                'Sales Rep.
                objNewEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified '管理者(VC,V30,V31)
                'Authorized Service Rep.
                objNewEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified '管理者(VC,V30,V31)
                'Custom Service Rep.
                objNewEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified '一般ユーザー
                '一般（機能制限）：プライバシー(C1 ADMIN)
                objNewEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

        End Select

        Return objNewEditFlag

    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In VB a Nothing string also compares equal to "", so both Nothing and an empty string
        ' return False without reaching CBool.
        If strParam = "" Then
            Return False
        End If
        ' CBool accepts "True" or "False" in any letter case and numeric text, where "0" gives
        ' False and any other number gives True; other text throws InvalidCastException.
        Return CBool(strParam)
    End Function

#End Region

End Class
End Namespace
