Option Strict On

Imports DRADEVIO.bt.psa.v3

Namespace V421toV30.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps by member name, not by numeric value, so the two enums need not share values. Each
        ''' member added to the V421 enum needs its own Case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.IGNORE
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.IGNORE
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NOTEDIT
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NOTEDIT
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.CREATE
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.CREATE
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.REFER
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.REFER
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.SUSPEND
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.SUSPEND
            End Select
        End Function

    End Class
End Namespace
