Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace V322toV40.Common
    Public Class CCommon
        ''' <summary>
        ''' The parameter is fully qualified because the import makes an unqualified EEditFlag mean
        ''' the V40 enum, as in the return type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            Dim objRet As EEditFlag
            ' Each of the seven V322 flags maps to the V40 flag of the same name. A value with no
            ' Case leaves objRet at the V40 enum's zero value, and no error is raised.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.enAdd
                    objRet = bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.enAdd
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.enNon
                    objRet = bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.enNon
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.enFix
                    objRet = bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.enFix
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.enModify
                    objRet = bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.enModify
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.enFixModify
                    objRet = bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.enFixModify
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.enDelete
                    objRet = bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.enDelete
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.enFixDelete
                    objRet = bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.enFixDelete
            End Select

            Return objRet
        End Function
    End Class

End Namespace
