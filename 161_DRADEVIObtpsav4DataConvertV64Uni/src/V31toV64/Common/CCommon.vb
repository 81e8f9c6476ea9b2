' Shared helpers for the converters: one maps a 3.1 edit flag to the 6.4 flag of the same name,
' the other turns 3.1 text into a Boolean.
Option Strict On
Option Explicit On
Option Infer On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V31toV64.Common
Public Class CCommon

    ''' <summary>
    ''' 編集フラグ変換
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ</param>
    ''' <returns>編集フラグ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V31.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

        ' The match is made member by member, not by numeric value. A value outside the seven
        ' listed falls through, and the function then returns the 6.4 enum's default value.
        Select Case objEditFlag
            Case V31.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CEnumDefine.EEditFlag.Modified
            Case V31.Device.Common.CEnumDefine.EEditFlag.Appended
                Return CEnumDefine.EEditFlag.Appended
            Case V31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CEnumDefine.EEditFlag.Deleted
            Case V31.Device.Common.CEnumDefine.EEditFlag.Registered
                Return CEnumDefine.EEditFlag.Registered
            Case V31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return CEnumDefine.EEditFlag.NotRegistered
            Case V31.Device.Common.CEnumDefine.EEditFlag.OnError
                Return CEnumDefine.EEditFlag.OnError
            Case V31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function


    ''' <summary>
    ''' 数値の変換
    ''' </summary>
    ''' <param name="strParam">数値</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB string equality treats Nothing as empty, so both give False. Other text goes through
        ' CBool: "True" or "False" in any case works, "0" gives False and "2" gives True, and any
        ' other text throws InvalidCastException.
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)

    End Function

End Class
End Namespace
