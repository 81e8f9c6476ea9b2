Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34


Namespace V401toV34.Common
	Public Class CCommon


		''' <summary>
		''' Maps each edit flag to the V34 member of the same name.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

			' A value outside the seven listed members reaches End Select without a Return. The
			' function then returns the V34 enum's zero value.
			Select Case objEditFlag
				Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Add
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
				Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NoChange
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NoChange
				Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Delete
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
				Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Update
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Update
				Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NoExist
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NoExist
				Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Disable
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Disable
				Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.DisableAdd
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DisableAdd
			End Select

		End Function

	End Class
End Namespace
