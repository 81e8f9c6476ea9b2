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
            ' Maps each v31 edit flag to the v51 member of the same name.
            Select Case objEditFlag
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.ADD
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.LOCK
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.LOCK
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.MODIFY
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.MODIFY
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.POSTPONE
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.POSTPONE
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.UNLOCK
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.UNLOCK
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.VIEW
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.VIEW
            End Select
        End Function

        ''' <summary>
        ''' Turns stored text into a Boolean. In Visual Basic, Nothing compares equal to "", so
        ''' Nothing also gives False. Other text goes through CBool, so text such as "True", "False"
        ''' or a number converts, for example "0" gives False and "1" gives True. Any other text
        ''' throws InvalidCastException.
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
