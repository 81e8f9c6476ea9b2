' Maps shared V3.45 values to their V3.4 form for the converters: edit flags member by member, and
' Boolean text to Boolean.
Namespace V345toV34.Common
	Public Class CCommon
		''' <summary>
		''' Unity V3.45　編集フラグからUnity V3.4へ変換
		''' </summary>
		''' <param name="objEditFlag">Unity V3.45　編集フラグ</param>
		''' <returns>Unity V3.4　編集フラグ</returns>
		''' <remarks></remarks>
		''' <history>	2013/02/xx	Create
		''' </history>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
			' Each of the seven V3.45 flags maps to the V3.4 member with the same name. Any other
			' value reaches End Select with nothing returned, so the function yields the V3.4
			' enum's default value.
			Select Case objEditFlag
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

		''' <summary>
		''' 真偽変換
		''' </summary>
		''' <param name="strParam">文字列ブール値（文字列）</param>
		''' <returns>真偽</returns>
		''' <remarks></remarks>
		''' <history>	2013/02/xx	Create
		''' </history>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' Empty text and Nothing both compare equal to "" in VB, so either yields False.
			' Otherwise CBool accepts words such as "True" or "false" and numeric text such as "0"
			' (False) or "1" (True), and throws InvalidCastException on anything else.
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If
		End Function
	End Class
End Namespace
