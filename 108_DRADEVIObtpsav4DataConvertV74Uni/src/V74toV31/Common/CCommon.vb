' Maps V74 edit-flag enum values to the V31 enum member of the same name, one case per member.
Namespace V74toV31.Common
Public Class CCommon
    ''' <summary>
    ''' Each of the seven listed V74 flags returns the V31 member with the same name. Any other
    ''' value falls through to ret, which is never assigned. That case therefore returns the V31
    ''' enum's default value, numeric zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
        Dim ret As V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return ret
    End Function
End Class ' END class definition CCommon
End Namespace
