' Shared helpers for turning v3.1 values into v5.1 ones. GetEditFlag maps each edit flag to the
' v5.1 member of the same name, and ChengeBoolean turns a string setting into a Boolean, with an
' empty string read as False.
Namespace V31tov51.Common

    Public Class CCommon

        '============================================================================================================
        ' method name   : public shared function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) _
        '               : As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag
        ' class         : CCommon
        ' discription   : to change the Edit flag defined on V31 to V51.
        ' arguments     : EEditFlag -> [in] : the argument for edit
        ' return        : EEditFlag -> [out]: the converted edit flag
        '============================================================================================================
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            ' Members are matched by name, not by numeric value. A value outside these seven cases
            ' leaves the function without a Return, so it yields the default value of the v5.1
            ' enum.
            Select Case objEditFlag
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' VB string equality treats Nothing as equal to "", so both give False. Other text goes
        ''' through CBool: "True" or "false" in any case works, numeric text gives True unless it is
        ''' zero (for example "1" gives True and "0" gives False), and text such as "yes" throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If (strParam = "") Then
                Return (False)
            Else
                Return (CBool(strParam))
            End If

        End Function

    End Class

End Namespace
