Namespace V511stov5211.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each member by name rather than by casting, so the two enums need not share numeric
    ''' values. A member added to the old enum needs its own Case here to be carried over.
    ''' </summary>
    Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Group
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Group
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.[Shared]
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.[Shared]
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Terminal
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Terminal
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.UseRegistration
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.UseRegistration
        End Select
    End Function
End Class
End Namespace
