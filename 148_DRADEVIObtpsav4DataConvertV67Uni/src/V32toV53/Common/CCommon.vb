' Shared helpers used by the V32toV53 converters. GetEditFlag maps the v3 edit flag enum onto the
' v4 one, member by member. ChengeBoolean turns the True/False strings of the v3 model into
' Boolean values for the v4 Is-prefixed properties.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V32toV53.Common
    ''' <summary>
	''' Common名前空間にまとめる項目の変換を行う為のクラス
	''' </summary>
	''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ列挙体の変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' This is never assigned, so it holds the v4 enum's default zero value; it is returned
            ' only when objEditFlag matches none of the cases below, such as a value cast from an
            ' undefined number.
            Dim enmEditFlagDst As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Each case maps by member name, not by underlying number, so the two enums may number
            ' their members differently.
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
            End Select

            Return enmEditFlagDst

        End Function

        ''' <summary>
        ''' 文字列のTRUEとFALSEをBooleanの値に変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty input gives False; in VB a Nothing string also compares equal to "", so
            ' Nothing gives False as well rather than failing.
            If strParam = "" Then
                Return False
            Else
                ' CType from String accepts "True" or "False" in any letter case, and also numeric
                ' text: "0" gives False, while "1" or "-1" give True. Any other text throws
                ' InvalidCastException, which is not caught here.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class

End Namespace
