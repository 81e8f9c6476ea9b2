' Shared helpers for the v32-to-v40 converters. One maps the v32 edit-flag enum onto the v40 enum,
' member by member. The other turns v32 string flags into Booleans.
Namespace V32toV40.Common
	''' <summary>
	''' 種々共通処理クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon
        ''' <summary>
        ''' Maps each of the seven v32 edit states to the v40 member with the same name. A value
        ''' that matches none of them falls out of the Select, and the function then returns the
        ''' enum's default value, zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag

			'指定されたオブジェクトのEditFlagをV4用に変換する
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

		''' <summary>
		''' 「文字⇒Boolean型」変換
		''' </summary>
		''' <param name="strParam">文字列</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' VB treats Nothing as equal to an empty string, so both pass this test and a missing
			' flag becomes False without reaching CBool.
			If strParam = "" Then
				Return False
			Else
				' CBool accepts "True" or "False" in any case, and numeric text where "0" gives
				' False and "1" gives True. Any other text throws InvalidCastException.
				Return CBool(strParam)
			End If

		End Function

	End Class

End Namespace
