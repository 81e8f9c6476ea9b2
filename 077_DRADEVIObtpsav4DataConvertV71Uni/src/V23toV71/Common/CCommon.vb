' Holds shared helpers that turn version 2.3 values into version 7.1 ones: an edit-flag mapping
' between the two enums, and a string-to-Boolean conversion. Neither uses any state.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine

Namespace V23toV71.Common
''' <summary>
''' 共通 の概要の説明です
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' EEditFlag クラスのインスタンス生成
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ</param>
    ''' <returns>編集フラグ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
        ' Members are matched by name, not by numeric value, so a 2.3 flag maps correctly even if
        ' the two enums number their members differently. A value not listed leaves the Select
        ' without a Return, so the 7.1 EEditFlag with value 0 comes back.
        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Return EEditFlag.Modified
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Return EEditFlag.Appended
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return EEditFlag.Deleted
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Return EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return EEditFlag.NotRegistered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Return EEditFlag.OnError
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return EEditFlag.OnErrorDuplicate
        End Select
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB string equality treats Nothing as "", so a null string also gives False.
        If strParam = "" Then
            Return False
        Else
            ' The string is converted implicitly to Boolean. "True" or "false" in any case parse
            ' as text, and numeric text gives True unless it is zero, so "1" gives True and "0"
            ' gives False. Text such as "abc" raises InvalidCastException.
            Return strParam
        End If
    End Function


End Class
End Namespace
