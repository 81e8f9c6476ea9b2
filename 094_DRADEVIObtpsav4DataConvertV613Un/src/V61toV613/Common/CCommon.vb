Namespace V61toV613.Common
    ''' <summary>
    ''' Shared helpers for values used by more than one converter.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag by member name rather than by numeric value, so the two enums may
        ''' number their members differently.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Dim result As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Select Case (objEditFlag)
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NoneValue
                    result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NoneValue
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Enable
                    result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Enable
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Disable
                    result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Disable
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.All
                    result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.All
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.User
                    result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.User
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NotSpecified
                    result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotSpecified
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.None
                    result = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.None
            End Select
            ' An input that matches no case leaves result at zero, and that becomes the V613
            ' value. No exception is raised.
            Return result
        End Function


    End Class
End Namespace
