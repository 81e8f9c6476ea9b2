' Holds two shared helpers used by every converter in this namespace. One maps the v3 edit-state
' enum onto the v4 enum by member name. The other turns setting text into a Boolean.
Option Strict On


Namespace V32toV53.Common
Public Class CCommon


    Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        ' Each listed v3 member maps to the v4 member of the same name. A value outside the list
        ' reaches Case Else, and Nothing there yields the enum's default value of zero.
        Select Case objEditFlag
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else
                Return Nothing
        End Select

    End Function
    ''' <summary>
    ''' Settings arrive as text. Comparing with "" uses VB string equality, which treats Nothing as
    ''' empty, so both Nothing and "" give False.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean


        If strParam = "" Then
            Return False
        Else
            ' CBool accepts "True" or "False" in any letter case and numeric text such as "0"
            ' (False) or "1" (True). Any other text raises InvalidCastException.
            Return CBool(strParam)
        End If


    End Function


End Class
End Namespace
