Imports DRADEVIO.bt.psa.v3

Namespace V421toV32.Common
    Public Class CCommon
        ''' <summary>
        '''  EditFlagの変換     
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            ' An input outside the seven listed cases matches no branch, so the default value of
            ' the V32 enum is returned without an error.
            Dim EditFlgV32 As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Values are mapped by member name, so the numbers behind the two enums need not
            ' match.
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.e_Enable_Disable
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.e_Enable_Disable
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.e_No_Edit
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.e_No_Edit
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.e_Add
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.e_Add
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.e_Delete
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.e_Delete
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.e_Regist
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.e_Regist
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.e_Update
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.e_Update
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.e_Update_Disable_Member
                    EditFlgV32 = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.e_Update_Disable_Member
            End Select
            Return EditFlgV32

        End Function

    End Class
End Namespace
