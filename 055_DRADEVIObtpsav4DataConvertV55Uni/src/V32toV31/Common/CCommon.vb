' Converts a V32 edit flag into the V31 edit flag enum by matching numeric values.
Namespace V32toV31.Common
	Public Class CCommon

#Region "Methods"
		Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
			Dim intReturnValue As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
			' Each of 0 through 6 maps to itself, for example 2 gives 2; an unmatched value
			' returns the enum default, 0.
			Select Case objEditFlag
				Case 1
					intReturnValue = 1
				Case 0
					intReturnValue = 0
				Case 2
					intReturnValue = 2
				Case 3
					intReturnValue = 3
				Case 4
					intReturnValue = 4
				Case 5
					intReturnValue = 5
				Case 6
					intReturnValue = 6
			End Select
			Return intReturnValue
		End Function


#End Region

	End Class
End Namespace
