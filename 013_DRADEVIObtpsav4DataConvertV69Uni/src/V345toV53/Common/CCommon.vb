Namespace V345toV53.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V345 edit flag to the V53 member of the same name. A value not listed falls past
    ''' End Select, and the function returns the enum's default of zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.BlackOnly
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.BlackOnly
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Color
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Color
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DeleteBlackOnly
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DeleteBlackOnly
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DeleteColor
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DeleteColor
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Password
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Password
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.LimitMode
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.LimitMode
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.FunctionLimit
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.FunctionLimit
        End Select
    End Function

End Class
End Namespace
