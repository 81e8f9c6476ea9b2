Namespace V345toV60.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V345 edit flag to the V60 flag of the same name. Any other value reaches End
        ''' Select without a Return, so the function returns the enum's default, zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) _
            As DataObjectV60.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit_Delete
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edit_Delete
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit_DeleteAdd
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edit_DeleteAdd
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit_DeleteAddEdit
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edit_DeleteAddEdit
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit_DeleteEdit
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edit_DeleteEdit
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit_DeleteEditAdd
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edit_DeleteEditAdd
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit_Edit
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edit_Edit
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit_EditAdd
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edit_EditAdd
            End Select

        End Function

    End Class
End Namespace
