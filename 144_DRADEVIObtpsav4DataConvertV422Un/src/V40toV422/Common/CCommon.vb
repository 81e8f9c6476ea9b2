' Holds shared helpers that the V40-to-V422 converters use to translate values between the two
' versions. Edit flags are mapped member by member, and string flags are turned into Booleans,
' with empty text read as False.
Namespace V40toV422.Common

	''' --------------------------------------------------------------
	''' <summary>
	'''   変換用共通メソッドクラス
	''' </summary>
	''' <remarks>
	''' </remarks>
	''' --------------------------------------------------------------
	Public Class CCommon

		''' --------------------------------------------------------
		''' <summary>
		'''   編集フラグ設定
		''' </summary>
		''' <param name="objEditFlag"></param>
		''' <returns></returns>
		''' --------------------------------------------------------
		Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag

			' Each of the seven listed V40 flags returns the V422 member of the same name, and any
			' other value falls through so the function returns the value set here, the enum's
			' default of zero.
			GetEditFlag = Nothing

            Select Case objEditFlag
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

		''' --------------------------------------------------------
		''' <summary>
		'''   空文字をfalseに
		''' </summary>
		''' <param name="strParam"></param>
		''' <returns></returns>
		''' --------------------------------------------------------
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			ChengeBoolean = Nothing

			' In Visual Basic a Nothing string compares equal to "", so both Nothing and empty
			' text return False without reaching CBool.
			If (strParam = "") Then
				Return False
			End If

			' Other text goes to CBool, which accepts values such as "True" or "False" and throws
			' InvalidCastException for text it cannot convert.
			Return CBool(strParam)

		End Function

	End Class

End Namespace
