Namespace V54toV613.Common
    Public Class CCommon
        ''' <summary>
        ''' Convert Enum Edit Flag 54 to 613
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            ' Maps each v54 edit flag to the v613 member of the same name. A value that no case
            ' lists falls out of the Select, and the function then returns the default zero value
            ' of the v613 enum. Any new v54 member therefore needs its own case here.
            Select Case CType(objEditFlag, DataObjectV54.Device.Common.CEnumDefine.EEditFlag)
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NONE
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NONE
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.EDIT
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NEED_GET_FROM_DEVICE
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NEED_GET_FROM_DEVICE
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NEED_GET_FROM_TEMPLATE
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NEED_GET_FROM_TEMPLATE
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NEED_GET_FROM_FILE
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NEED_GET_FROM_FILE
            End Select
        End Function
    End Class
End Namespace
