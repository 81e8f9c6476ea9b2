' Shared helpers for the V30-to-V69 conversion: one maps the edit-flag enum across versions, and
' the other turns V30 text flags into Booleans; CAuthSetting relies on both.
Namespace V30toV69.Common
    Public Class CCommon


        ''' <summary>
        ''' Convert EditFlag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) _
                                As v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag

            ' Each Case names Registered, so only Registered is matched; any other flag skips the
            ' Select and returns the local's default, the zero value of the V69 enum.
            Dim objEditFlagRet As v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagRet = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagRet = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagRet = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagRet = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagRet = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagRet = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagRet = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

            Return objEditFlagRet
        End Function

        ''' <summary>
        ''' Convert From String Value to Boolean Value
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnParamRet As Boolean
            ' Empty text gives False, and so does Nothing, because VB's = treats Nothing as an
            ' empty string. Any other text goes through CBool, so "True" and "False" in any letter
            ' case work, and so does numeric text: "1" gives True and "0" gives False. Other text
            ' throws InvalidCastException.
            If (strParam = "") Then
                blnParamRet = False
            Else
                blnParamRet = CBool(strParam)
            End If
            Return blnParamRet
        End Function

    End Class
End Namespace
