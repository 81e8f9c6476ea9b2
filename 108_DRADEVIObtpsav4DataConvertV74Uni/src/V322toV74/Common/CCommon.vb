Namespace V322toV74.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V322 edit flag to the V74 member of the same name. A value outside these seven
        ''' cases returns the zero value of the V74 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Dim enmRet As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Update
                    enmRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Update
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_None
                    enmRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_None
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Add
                    enmRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Add
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Copy
                    enmRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Copy
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Delete
                    enmRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Delete
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Move
                    enmRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Move
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Error
                    enmRet = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EnumEditFlag_Error
            End Select
            Return enmRet
        End Function

        ''' <summary>
        ''' Empty text and Nothing both give False, because Visual Basic treats Nothing as equal to
        ''' an empty string. Any other text goes to CBool, which accepts True or False in any letter
        ''' case and numbers (nonzero is True), and throws InvalidCastException for anything else.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnRet As Boolean
            If strParam = "" Then
                blnRet = False
            Else
                blnRet = CBool(strParam)
            End If
            Return blnRet
        End Function
    End Class
End Namespace
