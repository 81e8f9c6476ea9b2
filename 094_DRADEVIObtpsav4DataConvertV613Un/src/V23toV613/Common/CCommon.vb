' Maps V23 values to their V613 forms. GetEditFlag translates an edit-state enum member by name,
' and ChengeBoolean turns a text setting into a Boolean, reading empty text as False.
#Region " Namespace Imports "
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

#End Region

Namespace V23toV613.Common


    ''' <summary>
    ''' データタイプを変換するクラス
    ''' </summary>
    ''' <remarks>Ver4.1.0</remarks>
    Public Class CCommon

        ''' <summary>
        ''' 新編集フラグ
        ''' </summary>
        ''' <param name="objEditFlag">novel flag</param>
        ''' <returns>結果が取得されたオブジェクト</returns>
        ''' <remarks>Ver4.1.0</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V23 members maps to the V613 member of the same name. A value
            ' matching no case leaves the Select without a Return, so the function yields the V613
            ' enum's default, numeric zero.
            Select Case objEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                Case Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' object to boolean
        ''' </summary>
        ''' <param name="strParam">string param</param>
        ''' <returns>return</returns>
        ''' <remarks>add Ver.3.0</remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string equality treats Nothing as equal to "", so a Nothing argument also returns
            ' False here instead of reaching the conversion.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any letter case as well as numeric text. So
                ' "0" gives False and "1" or "-5" gives True, while other text such as "yes"
                ' raises InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
