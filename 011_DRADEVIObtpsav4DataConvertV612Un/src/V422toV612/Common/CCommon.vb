Namespace V422toV612.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V422 edit flag to the V612 member of the same name rather than casting, so the
        ''' two enums need not share numeric values. A flag not listed falls out of the Select and
        ''' the function returns the V612 enum's zero value, so a new V422 member needs its own
        ''' Case.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.E_Register
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.E_Register
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.E_Delete
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.E_Delete
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.E_Update
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.E_Update
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.E_RegUpdate
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.E_RegUpdate
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.E_RegDelete
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.E_RegDelete
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.E_UpdDelete
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.E_UpdDelete
            End Select
        End Function

    End Class

End Namespace
