Namespace V512stoV63.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V512s edit flag to the V63 member of the same name. A value not listed here
        ''' leaves the Select without a Return, so the function yields the enum's default value. Add
        ''' a Case whenever either enum gains a member.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Register
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Register
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Create
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Create
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.InValid
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.InValid
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Overwrite
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Overwrite
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NoneExcludingRegister
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NoneExcludingRegister
            End Select
        End Function

    End Class
End Namespace
