' Holds shared helpers for the v3.1 to v5.3 conversion: one maps edit flags between the two enum
' types, and one reads display strings as Booleans.
Imports System.Collections.Generic

Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common

Namespace V31toV53.Common

    Public Class CCommon

        ''' <summary>EditFlag取得</summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each v3.1 flag maps to the v5.3 flag of the same name. A value not listed reaches
            ' the end of the function and so returns the v5.3 enum's default value.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>文字列からBoolean型への変換</summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>Boolean型の値</returns>
        ''' <remarks>システム表示用パラメータをBoolean型に変換</remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            Dim intResult As Boolean

            ' An empty string, or Nothing, which VB compares equal to it, gives False. Any other
            ' text goes to CBool, so "True" or "1" gives True, "False" or "0" gives False, and
            ' text CBool cannot read throws InvalidCastException.
            If strParam = "" Then
                intResult = CBool(0)
            Else
                intResult = CBool(strParam)
            End If

            Return intResult

        End Function
    End Class
End Namespace
