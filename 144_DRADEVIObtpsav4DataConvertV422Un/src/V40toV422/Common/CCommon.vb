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

			' For an enum, Nothing is its zero value. A V40 flag not listed below falls through
			' and returns that value.
			GetEditFlag = Nothing

            ' Maps member to member by name, so the two enums need not share numeric values.
            Select Case objEditFlag

                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Entry
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Entry
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Invalidate
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Invalidate
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Delete
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.CancelEdit
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.CancelEdit
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ReBuild
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.ReBuild
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Indexing
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Indexing
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ForcedReBuild
                    Return v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.ForcedReBuild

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

			' In VB a Nothing string also equals "", so both give False.
			If (strParam = "") Then
				Return False
			End If

			' CBool accepts "True"/"False" in any case and numeric text, where zero is False. Any
			' other text throws InvalidCastException.
			Return CBool(strParam)

		End Function

	End Class

End Namespace
