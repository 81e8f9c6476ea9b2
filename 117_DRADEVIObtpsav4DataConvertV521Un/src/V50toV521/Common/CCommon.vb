Imports V50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports V521Common = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V50toV521.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V50 edit flag to the V521 flag of the same name. A value not listed leaves the
        ''' Select without a Return, so the function gives the enum's default value, 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V50Common.CEnumDefine.EEditFlag) As V521Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V50Common.CEnumDefine.EEditFlag.APPEND
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.APPEND
                Case V50Common.CEnumDefine.EEditFlag.DELETE
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case V50Common.CEnumDefine.EEditFlag.EDIT_CONTINUE
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EDIT_CONTINUE
                Case V50Common.CEnumDefine.EEditFlag.EDIT_START
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EDIT_START
                Case V50Common.CEnumDefine.EEditFlag.EDIT_START_END
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EDIT_START_END
                Case V50Common.CEnumDefine.EEditFlag.EDIT_END
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EDIT_END
                Case V50Common.CEnumDefine.EEditFlag.NONE
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NONE
            End Select
        End Function


    End Class
End Namespace
