' Shared conversion helpers for the V40-to-V613 converters. One maps a V40 edit flag to the
' matching V613 edit flag, and the other turns the string-encoded switches of V40 data into
' Booleans.
Namespace V40toV613.Common
''' <summary>共通機能クラス</summary>
'''--------------------------------------------
'''<history>
''' <para>
''' Version       :V3.5    </para>
''' <para>Created on    :2019/11/29  </para>
''' <para>Description   :登場</para>
'''</history>
'''--------------------------------------------

Public Class CCommon
    ''' <summary>EditFlag変換処理</summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As _
        v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag
        '----------------------------------
        'v3.5新規作成
        '----------------------------------
        Select Case objEditFlag
            ' Each V40 flag maps to the V613 member with the same name. A value that matches none
            ' of these cases leaves the function without a Return, so VB returns the enum type's
            ' default value.
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function


    ''' <summary>True/False変換処理</summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        '----------------------------------
        'V30新規作成
        '----------------------------------
        If strParam = "" Then
            Return False
        Else
            ' Otherwise CBool decides. "True" or "False" in any letter case and numeric text are
            ' accepted, with non-zero numbers giving True; any other text throws
            ' InvalidCastException.
            Return CBool(strParam)
        End If
    End Function
End Class
End Namespace
