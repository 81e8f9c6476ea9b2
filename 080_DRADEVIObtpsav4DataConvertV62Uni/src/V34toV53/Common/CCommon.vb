' Shared helpers that the V34-to-V53 converters use to translate edit flags and text-encoded
' switches. GetEditFlag maps each V34 edit state to the V53 member of the same name. ChengeBoolean
' turns the V34 text flags into Booleans and treats empty text as off.
Imports BaseObjectV34 = DRADEVIO.bt.psa.v4.BaseObjectV34
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DefineBase = DRADEVIO.bt.psa.v2.Plugin.DefineBase
Imports PsaCommon = DRADEVIO.bt.psa.v4.DataConvertV62.Common

Namespace V34toV53.Common

	''' <summary>共通項目クラス</summary>
	Public Class CCommon

		''' <summary>編集フラグを取得する</summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
			' A value outside the seven listed cases falls through to Return Nothing, which for an
			' enum yields its zero value rather than raising an error.
			Select Case objEditFlag
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			Return Nothing
		End Function

		''' <summary>
		''' Boolean型への変換を行う
		''' </summary>
		''' <param name="strParam"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In Visual Basic, Nothing also compares equal to "", so a missing string returns
			' False. Any other text goes to CBool, which accepts "True", "False" or numeric text
			' and throws InvalidCastException otherwise.
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If
		End Function


	End Class

End Namespace
