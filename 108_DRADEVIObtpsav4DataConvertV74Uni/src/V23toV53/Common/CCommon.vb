' Translates V2.3 values straight into V5.3 ones, with no V3.0 hop: edit flags by an explicit
' member-by-member match, and strings into Booleans.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV53.Common
Public Class CCommon
    ''' <summary>
    ''' EnumをV5.3専用に置き換える
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven V2.3 flags maps to the V5.3 member of the same name, so for example
        ' OnErrorDuplicate gives OnErrorDuplicate. A value that matches no case leaves the Select
        ' without a Return, so the function yields the enum's default value, zero.
        Select Case objEditFlag
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string or Nothing gives False. Other text goes through CType, which accepts
        ' "True"/"False" in any case or numbers (non-zero is True) and throws InvalidCastException
        ' otherwise.
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function
End Class
End Namespace
