Namespace V32toV611.Common
Public Class CCommon

    ''' <summary>
    ''' EditFlagの設定
    ''' </summary>
    ''' <param name="objEditFlag">EditFlag</param>
    ''' <returns>EditFlagString</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag
        ' Maps member to member by name, so differing numeric values between the two enums do not
        ' matter. A value not listed here leaves the Select without a Return, and the function
        ' then yields the enum's default, zero.
        Select Case objEditFlag
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Add

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.None
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.None

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Delete

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Mod
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Mod

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.BackupNone
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.BackupNone

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Sort
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Sort

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.AddDel
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.AddDel

        End Select

    End Function

    ''' <summary>
    ''' ""をFalseに変換
    ''' </summary>
    ''' <param name="strParam">文字列</param>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB string = treats Nothing as "", so both Nothing and empty text give False. Other text
        ' goes through CType, which accepts True/False in any case and numeric text (zero is
        ' False), and throws InvalidCastException otherwise.
        If "" = strParam Then
            Return False
        End If
        Return CType(strParam, Boolean)
    End Function

End Class
End Namespace
