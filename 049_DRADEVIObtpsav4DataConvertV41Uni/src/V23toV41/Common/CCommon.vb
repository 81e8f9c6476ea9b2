' Holds small helpers that map V23 values to their V41 counterparts: an edit-flag enum translation
' and a string-to-Boolean conversion.
#Region "using"
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
#End Region

Namespace V23toV41.Common
Public Class CCommon

    ''' <summary>
    ''' EditFlag変換
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

        ' Values are matched by member name, not number, so each of the seven V23 flags maps to
        ' the same-named V41 flag. Any other value skips every Case, and with no Return reached
        ' the function yields the V41 enum's default, zero.
        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    ''' <summary>
    ''' String型⇒Boolean型に変換する
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In VB a Nothing string also equals an empty string, so both give False.
        If strParam = "" Then
            Return False
        Else
            ' The String is converted to Boolean implicitly. "True" or "false" in any letter case
            ' gives that value, and a numeric string gives True unless it is zero, so "1" is True
            ' and "0" is False. Any other text throws InvalidCastException.
            Return strParam
        End If

    End Function

End Class
End Namespace
