' Shared helpers for the V31-to-V63 converters. One maps the edit-state enum between the two
' object versions member by member, and the other turns V31 string flags into Booleans.
Option Strict On
Option Explicit On
Option Infer Off

Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63

Namespace V31toV63.Common
	''' <summary>
	''' 共通クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon
#Region "Method"

		''' <summary>
		''' 編集フラグの変換を行う
		''' </summary>
		''' <param name="objEditFlag"></param>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As V31.Device.Common.CEnumDefine.EEditFlag) As V63.Device.Common.CEnumDefine.EEditFlag
			' Each V31 member maps to the V63 member of the same name. A value matching none of
			' the listed cases reaches Case Else, and the caller gets the V63 enum's default
			' value.
			Select Case objEditFlag
				Case V31.Device.Common.CEnumDefine.EEditFlag.Modified
					Return V63.Device.Common.CEnumDefine.EEditFlag.Modified
				Case V31.Device.Common.CEnumDefine.EEditFlag.Appended
					Return V63.Device.Common.CEnumDefine.EEditFlag.Appended
				Case V31.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return V63.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case V31.Device.Common.CEnumDefine.EEditFlag.Registered
					Return V63.Device.Common.CEnumDefine.EEditFlag.Registered
				Case V31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					Return V63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case V31.Device.Common.CEnumDefine.EEditFlag.OnError
					Return V63.Device.Common.CEnumDefine.EEditFlag.OnError
				Case V31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return V63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					' 新規作成
					' 変更なし
					' 変更あり
					' 削除
					' なし
				Case Else

			End Select

		End Function
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In Visual Basic, Nothing compares equal to an empty string, so both give False.
			' Other text goes to CBool, which accepts True or False in any case, or a number where
			' zero is False, and throws InvalidCastException otherwise.
			If (strParam = "") Then
				Return False
			End If
			Return CBool(strParam)

		End Function

#End Region

	End Class
End Namespace
