Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V34toV53.Common
	Public Class CCommon

		''' <summary>
		''' Maps each version 34 edit flag to the version 53 value of the same name. An unlisted
		''' value leaves the function without a Return and yields the enum's default.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NONE
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NONE
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.USER
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.USER
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.SYSTEM
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.SYSTEM
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.FACTORY
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.FACTORY
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.INITIALIZE
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.INITIALIZE
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.No_Position
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.No_Position
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DDM
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DDM
			End Select
		End Function

		''' <summary>
		''' Empty text or Nothing gives False. Any other text goes through CBool, so "True", "False"
		''' or numbers parse and other text throws InvalidCastException.
		''' </summary>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			Dim IsReturn As Boolean

			If strParam = "" Then
				IsReturn = False
			Else
				IsReturn = CBool(strParam)
			End If

			Return IsReturn
		End Function

	End Class
End Namespace
