Option Strict On
Namespace V401toV63.Common
Public Class CCommon

    ''' <summary>
    ''' Maps an edit flag by member name, so the two enums need not share numeric values. A value
    ''' not listed falls out of the Select, and the function then returns the V63 enum's default
    ''' zero value rather than raising an error.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.ADD
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.ADD
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.CLEAR
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.CLEAR
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.DEL
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.DEL
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.EDIT
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.EDIT
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.LATEST
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.LATEST
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.LIST
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.LIST
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NORMAL
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NORMAL
        End Select
    End Function

End Class
End Namespace
