Namespace V512stoV611.Common
''' <summary>
''' Maps edit flags between the two model versions by matching member name.
''' </summary>
Public Class CCommon
    '2012.11.16 v512c[hcȒP
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) _
    As DataObjectV611.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag

            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.KEEP
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.KEEP
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.BLANK
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.BLANK
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.[NEW]
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.[NEW]
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.MODIFY
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.MODIFY
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.DELETE
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.DELETE
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.COPY
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.COPY
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.DIRTY
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.DIRTY

            ' Return Nothing from a function returning an enum gives the enum's zero value, not an
            ' error, so a V512s member with no case here is mapped silently.
            Case Else
                Return Nothing

        End Select

    End Function
End Class
End Namespace
