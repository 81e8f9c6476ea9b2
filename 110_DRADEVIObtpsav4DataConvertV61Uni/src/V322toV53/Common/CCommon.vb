' Shared helpers for the V322-to-V53 converters. One maps edit-flag values between the two enum
' types, and one turns the string flags of the V322 data into Booleans, treating an empty string
' as False.
Namespace V322toV53.Common
	Public Class CCommon
		''' <summary>
		''' 編集フラグ列挙体を返す
		''' </summary>
		''' <returns>編集フラグ列挙体</returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
			' Each V322 flag maps to the V53 member of the same name. A value matching no case
			' returns Nothing, which for an enum return type yields the enum's default value.
			Select Case objEditFlag
				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
				Case Else
					Return Nothing
			End Select
		End Function

        'strParamがカラの時には、Falseを返す。
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' A Nothing string also compares equal to "" in Visual Basic, so it returns False too.
            ' Other text goes through CBool: "True"/"False" parse, and numeric text becomes True
            ' when non-zero. Any other text throws InvalidCastException.
            If strParam = "" Then Return False
            Return CBool(strParam)
        End Function
    End Class
End Namespace
