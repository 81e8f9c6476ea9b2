Option Strict On
Namespace V401toV67.Common
Public Class CCommon

    ''' <summary>
    ''' Maps an edit flag by member name, so the two enums need not share numeric values. A value
    ''' not listed falls out of the Select, and the function then returns the V67 enum's default
    ''' zero value rather than raising an error.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
