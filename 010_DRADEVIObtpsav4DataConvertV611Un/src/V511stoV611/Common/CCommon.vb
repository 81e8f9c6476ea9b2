' Translates V5.1 edit-flag enum values into the same-named V6.11 edit-flag values.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace V511stoV611.Common
Public Class CCommon
    ''' <summary>
    ''' Values are matched by name, not by numeric value. Any value outside the seven listed cases
    ''' leaves the Select without a Return, so the function yields Nothing, which for an enum is its
    ''' zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
        Select Case objEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                Return EEditFlag.Modified
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                Return EEditFlag.Appended
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return EEditFlag.Deleted
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return EEditFlag.Registered
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return EEditFlag.NotRegistered
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                Return EEditFlag.OnError
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
