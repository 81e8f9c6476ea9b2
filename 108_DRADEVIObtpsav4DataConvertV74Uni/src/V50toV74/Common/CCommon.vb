Namespace V50toV74.Common
    '
    ' * @brief 共通
    ' * @note
    '
    Public Class CCommon
        ''' <summary>
        ''' Maps each v50 edit flag to the v74 member of the same name. A value not listed matches
        ''' no Case and returns the zero value of the v74 enum, which is the default of the local
        ''' variable.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DEFAULTDELETE
                    EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.DEFAULTDELETE
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NONE
                    EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NONE
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NOTUPDATE
                    EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NOTUPDATE
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.IGNORE
                    EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.IGNORE
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.RESET
                    EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.RESET
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ERROR
                    EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ERROR
            End Select

            Return EditFlag
        End Function
    End Class
End Namespace
