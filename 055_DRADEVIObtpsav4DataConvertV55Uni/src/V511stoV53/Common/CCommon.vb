' Translates the V511s edit-flag enumeration into the V53 one by matching member names, so each
' known flag keeps its meaning across versions.
Namespace V511stoV53.Common
Public Class CCommon
#Region "Convert EnumEditFlag"
    ''' <summary>
    ''' Each of the seven listed values maps to the V53 member with the same name. Any other value
    ''' drops out of the Select Case without a Return, so the function gives the V53 enum's default
    ''' value. A new V511s member therefore needs its own Case here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
#End Region
End Class

End Namespace
