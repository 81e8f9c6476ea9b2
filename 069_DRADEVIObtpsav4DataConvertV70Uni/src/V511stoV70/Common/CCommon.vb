Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V511stoV70.Common
	Public Class CCommon

		''' <summary>
		''' 使用可能画面のためのEditFlach変換
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
			Dim EditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.All
					EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.All
				Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.None
					EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.None
				Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.ProgramDest
					EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.ProgramDest
				Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.User
					EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.User
				Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Abbr
					EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Abbr
				Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Destination
					EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Destination
				Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Group
					EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Group
			End Select
			Return EditFlag
		End Function

	End Class
End Namespace
