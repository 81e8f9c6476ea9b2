Namespace V32toV54.Common
	Public Class CCommon
		''' <summary>
		''' Maps each old edit flag to the new flag of the same name. A value not listed falls out
		''' of the Select, and the function then returns the default of the new enum, which is zero.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Identity
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Identity
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.None
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.None
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Add
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Edit
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.SetAdd
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.SetAdd
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.SetEdit
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.SetEdit
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Delete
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
                ' In Visual Basic this comparison also holds for Nothing, so a missing setting is
                ' read as False.
                Return False
            End If
            ' CBool accepts "True" or "False" in any case and numeric text, where zero is False.
            ' Any other text throws InvalidCastException.
            Return CBool(strParam)
		End Function
	End Class
End Namespace
