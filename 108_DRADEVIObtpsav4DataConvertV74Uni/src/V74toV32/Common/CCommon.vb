Imports DRADEVIO.bt.psa.v3

Namespace V74toV32.Common
Public Class CCommon

    ''' <summary>
    ''' Maps by name, one case per value, so it does not rely on the two enums sharing numeric
    ''' values. A source value with no matching case leaves objReturn at the V32 enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

        Dim objReturn As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.SetBulk
                objReturn = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.SetBulk
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.None
                objReturn = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditConvertImportStart
                objReturn = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.EditConvertImportStart
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditImportStart
                objReturn = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.EditImportStart
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edit
                objReturn = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditFromRemote
                objReturn = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.EditFromRemote
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditPublicUser
                objReturn = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.EditPublicUser
        End Select

        Return objReturn

    End Function

End Class
End Namespace
