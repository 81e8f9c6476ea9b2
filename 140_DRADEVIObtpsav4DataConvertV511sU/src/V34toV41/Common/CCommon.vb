' Shared helpers for the V34-to-V41 conversion. One maps the V34 edit state onto the V41 enum
' member of the same name. The other turns a string into a Boolean and reads an empty value as
' False.
#Region " 定型文 "
Namespace V34toV41.Common
	''' <summary>
	''' Axis5000機能実装部　共通処理
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon

		#Region " Function(Public Static) "

		#Region "GetEditFlag(戻り値変換 EEditFlag)"
		''' <summary>
		''' EditFlag取得
		''' </summary>
		''' <param name="objEditFlag">EditFlag</param>
		''' <returns>EditFlag</returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag _
																																) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
			' Each of the seven known states maps by name. A value outside them matches no case,
			' so the function ends without Return and gives the zero value of the V41 enum.
			Select Case objEditFlag
			    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function
		#End Region

		#Region "BooleanChange"
		'[機能]Stringをbooleanに型変換する
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In Visual Basic a Nothing string equals "", so Nothing also returns False here.
			If strParam = "" Then
				Return False
			Else
				' CBool accepts "True" or "False" in any letter case, and numeric text where zero
				' is False; any other text raises InvalidCastException.
				Return CBool(strParam)
			End If
		End Function
		#End Region

		#End Region

	End Class
End Namespace
#End Region
