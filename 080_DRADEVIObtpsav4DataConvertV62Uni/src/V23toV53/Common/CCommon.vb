' Holds helpers for V23-to-V53 conversion that map values directly, with no V30 intermediate. The
' edit-flag mapping pairs each listed V23 enum member with its same-named V53 member. The boolean
' helper turns setting strings into Boolean values, treating an empty string as False.
Imports System
Namespace V23toV53.Common
''' <summary>
''' Both members are Shared and stateless.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' 編集区分変換メソッド.
    ''' </summary>
    ''' <param name="objEditFlag">編集前区分を指定します. </param>
    ''' <returns> 変換後区分. </returns>
    ''' <remarks></remarks>
    Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
        As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        ' The V23 and V53 members are matched by name, not by numeric value, so the mapping stays
        ' correct even if the two enums number their members differently. A value not listed here
        ' leaves the Select without a Return, and the function then yields the enum's default
        ' value.
        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' Boolean型文字列変換メソッド.
    ''' </summary>
    ''' <param name="strParam">文字列を指定します. </param>
    ''' <returns> ブール値. </returns>
    ''' <remarks></remarks>
    Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB string equality treats Nothing as equal to "", so a Nothing argument also takes the
        ' empty-string branch and returns False.
        Select Case strParam ' プロパティ.
            Case ""
                Return False
            Case Else
                ' CBool parses "True"/"False" in any letter case and numeric strings, so "0" gives
                ' False and "1" gives True. Other text, such as "yes", throws
                ' InvalidCastException.
                Return CBool(strParam)
        End Select
    End Function

End Class
End Namespace
