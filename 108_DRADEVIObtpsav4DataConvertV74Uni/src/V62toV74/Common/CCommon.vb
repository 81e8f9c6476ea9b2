Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device

Namespace V62toV74.Common
    Public Class CCommon

        '----------------------------------------------------------------------------
        'GetEditFlagV42（EEditFlag）
        '----------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As V62.Common.CEnumDefine.EEditFlag) As V74.Common.CEnumDefine.EEditFlag
            ' If no case matches, this stays at the enum's default value. An unknown flag is then
            ' returned as that default instead of raising an error.
            Dim objEditFlagV42 As V74.Common.CEnumDefine.EEditFlag
            ' Each source edit flag maps to the target member of the same name.
            Select Case objEditFlag
                Case V62.Common.CEnumDefine.EEditFlag._add
                    objEditFlagV42 = V74.Common.CEnumDefine.EEditFlag._add
                Case V62.Common.CEnumDefine.EEditFlag._copy
                    objEditFlagV42 = V74.Common.CEnumDefine.EEditFlag._copy
                Case V62.Common.CEnumDefine.EEditFlag._delete
                    objEditFlagV42 = V74.Common.CEnumDefine.EEditFlag._delete
                Case V62.Common.CEnumDefine.EEditFlag._modify
                    objEditFlagV42 = V74.Common.CEnumDefine.EEditFlag._modify
                Case V62.Common.CEnumDefine.EEditFlag._none
                    objEditFlagV42 = V74.Common.CEnumDefine.EEditFlag._none
                Case V62.Common.CEnumDefine.EEditFlag._check
                    objEditFlagV42 = V74.Common.CEnumDefine.EEditFlag._check
                Case V62.Common.CEnumDefine.EEditFlag._confirm
                    objEditFlagV42 = V74.Common.CEnumDefine.EEditFlag._confirm
            End Select

            Return objEditFlagV42
        End Function
    End Class
End Namespace
