Namespace V32toV40.Common
	''' <summary>
	''' 種々共通処理クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon
        ''' <summary>
        ''' Each v3 flag maps to the v4 flag of the same name. A value not listed falls through the
        ''' Select, and the function then returns the enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag

			'指定されたオブジェクトのEditFlagをV4用に変換する
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Selected
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Selected
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotSelected
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotSelected
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Imported
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Imported
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotApplied
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotApplied
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Added
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Added
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.ImportAdded
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ImportAdded
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.ImportNotApplied
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ImportNotApplied
            End Select

        End Function

		''' <summary>
		''' 「文字⇒Boolean型」変換
		''' </summary>
		''' <param name="strParam">文字列</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' In Visual Basic, a Nothing string compares equal to "", so Nothing also returns
			' False here.
			If strParam = "" Then
				Return False
			Else
				' CBool accepts "True"/"False" in any case and numeric text, where any non-zero
				' number gives True. Other text raises an InvalidCastException.
				Return CBool(strParam)
			End If

		End Function

	End Class

End Namespace
