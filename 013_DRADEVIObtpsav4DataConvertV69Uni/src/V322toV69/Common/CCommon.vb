' Holds shared helpers for the V322-to-V69 converters: one maps the edit-flag enum between the two
' object models, and one turns setting text into Boolean values.
Namespace V322toV69.Common
    Public Class CCommon

        ''' <summary>EEditFlag -> EEditFlag</summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As _
                     DataObjectV322.Device.Common.CEnumDefine.EEditFlag) _
                     As DataObjectV69.Device.Common.CEnumDefine.EEditFlag

            ' Starts from the zero value of the V69 enum, which is what comes back for any V322
            ' flag that no Case matches.
            Dim objEditFlagRet As New DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            ' Select Case takes the first matching Case, so Appended, Registered and Deleted keep
            ' their names while Modified becomes Changed.
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    objEditFlagRet = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagRet = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    objEditFlagRet = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Changed
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objEditFlagRet = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    objEditFlagRet = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    objEditFlagRet = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objEditFlagRet = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select

            Return objEditFlagRet

        End Function

        ''' <summary>String -> Boolean</summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            'Nothing の場合は､ Falseを返す(安全への先祖がえり)
            If strParam = "" Then
                ' In VB, comparing with "" is also true for Nothing, so both empty text and a
                ' missing value give False.
                Return False
            End If

            Dim objBoolen As Boolean
            ' CBool accepts "True" or "False" in any letter case and also numeric text, where "0"
            ' gives False and any other number gives True; text it cannot read throws
            ' InvalidCastException.
            objBoolen = CBool(strParam)
            Return objBoolen

        End Function

    End Class
End Namespace
