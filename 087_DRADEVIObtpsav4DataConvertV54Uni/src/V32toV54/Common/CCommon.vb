' Shared helpers used by the 3.2 to 5.4 converters: one maps edit flags between the two enum
' versions, and the other turns setting strings into Booleans.
Namespace V32toV54.Common
	Public Class CCommon
		''' <summary>
		''' Maps each of the seven listed 3.2 edit flags to the 5.4 member of the same name. Any
		''' other value falls out of the Select without a Return, so the function yields the default
		''' value of the 5.4 enum.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 文字列をBoolean型に変換する関数
        ''' </summary>
        ''' <param name="strParam">変換する文字列</param>
        ''' <returns>Boolean型で上記設定</returns>
        ''' -----------------------------------------------------------------------------
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ''存在しない場合はFalse判断
            If strParam = "" Then
                Return False
            End If
            ' An empty string returns False above, and so does Nothing, because VB treats it as
            ' equal to "". Otherwise CBool accepts "True" or "False" in any letter case and also
            ' numeric text, where "0" gives False and any other number gives True; any other text
            ' throws InvalidCastException.
            Return CBool(strParam)
		End Function
	End Class
End Namespace
