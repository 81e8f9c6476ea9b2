Imports DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V72toV512s.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V72 edit flag to the V512s member with the same name, so the result does not
        ''' depend on the two enums sharing numeric values.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            'fortify 対応
            Dim ret As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            ' A value matching no case leaves ret at its default, the enum's zero value, and
            ' raises no error. A new V72 flag needs its own case here.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Create
                    ret = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Create
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None
                    ret = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Replace
                    ret = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Replace
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.EnvDelete
                    ret = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.EnvDelete
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.EnvCreate
                    ret = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.EnvCreate
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.EnvReplace
                    ret = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.EnvReplace
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                    ret = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Delete
            End Select
            Return ret
        End Function
    End Class
End Namespace
