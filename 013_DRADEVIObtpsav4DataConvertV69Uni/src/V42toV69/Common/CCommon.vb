Namespace V42toV69.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V42 edit flag to the V69 member of the same name. A value that matches no case
        ''' returns the V69 enum's zero value, because the result variable starts at its default.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Dim objEditFlagV42 As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.enumNone
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.enumNone
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.enumModify
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.enumModify
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.enumAdd
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.enumAdd
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.enumDelete
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.enumDelete
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.enumTarget
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.enumTarget
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.enumInherit
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.enumInherit
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.enumUpdate
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.enumUpdate
            End Select
            Return objEditFlagV42
        End Function

    End Class
End Namespace
