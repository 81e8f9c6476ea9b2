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

            ' This is never assigned, so a source flag not handled below returns the destination
            ' enum's zero value.
            Dim enmEditFlagDst As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add

                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Del
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Del

                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Mod
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Mod

                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Log
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Log

                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.AddXG
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.AddXG

                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Thum
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Thum

                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Ext

                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Ext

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
            ' The VB = operator treats Nothing as "", so both Nothing and an empty string give
            ' False.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any letter case, and numeric text where zero
                ' is False and any other number is True. Any other text throws
                ' InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class

End Namespace
