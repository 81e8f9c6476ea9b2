Imports DRADEVIO

Namespace V53tov512s.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each of the seven members by name. Any other value falls through without a Case
        ''' Else and returns the enum's default value, 0, rather than throwing.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) _
                        As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.EDIT
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.EDIT
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NONE
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NONE
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.IGNORE
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.IGNORE
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.REPLACE
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.REPLACE
            End Select
        End Function
    End Class
End Namespace
