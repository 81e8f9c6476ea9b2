' Translates a V62 edit flag into the V74 edit flag of the same name, case by case.
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device

Namespace V62toV74.Common
    Public Class CCommon

        '----------------------------------------------------------------------------
        'GetEditFlagV42（EEditFlag）
        '----------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As V62.Common.CEnumDefine.EEditFlag) As V74.Common.CEnumDefine.EEditFlag
            Dim objEditFlagV42 As V74.Common.CEnumDefine.EEditFlag
            ' The mapping is by member name, so it stays correct even if the two enums use
            ' different numeric values.
            Select Case objEditFlag
                Case V62.Common.CEnumDefine.EEditFlag.Modified
                    Return V74.Common.CEnumDefine.EEditFlag.Modified
                Case V62.Common.CEnumDefine.EEditFlag.Appended
                    Return V74.Common.CEnumDefine.EEditFlag.Appended
                Case V62.Common.CEnumDefine.EEditFlag.Deleted
                    Return V74.Common.CEnumDefine.EEditFlag.Deleted
                Case V62.Common.CEnumDefine.EEditFlag.Registered
                    Return V74.Common.CEnumDefine.EEditFlag.Registered
                Case V62.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V74.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V62.Common.CEnumDefine.EEditFlag.OnError
                    Return V74.Common.CEnumDefine.EEditFlag.OnError
                Case V62.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V74.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a value that matches none of the seven cases, such as an undefined
            ' number cast to the V62 enum; the variable was never assigned, so this returns the
            ' V74 enum's default value 0.
            Return objEditFlagV42
        End Function
    End Class
End Namespace
