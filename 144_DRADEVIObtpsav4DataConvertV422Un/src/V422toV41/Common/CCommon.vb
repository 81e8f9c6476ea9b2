Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace V422toV41.Common
	''' <summary>
	''' Conversions shared by the V422 to V41 converters.
	''' </summary>
	Public Class CCommon

		' ========================================================================
		' 処理概要 : EditFlag型変換
		' 引　数　 : V422のEditFlag 
		' 戻り値　 : V41のEditFlag
		' 備　考　 : 
		' ========================================================================
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
			' Tmp starts at the V41 enum's zero value. A V422 flag not listed below is returned as
			' that value without any error.
			Dim Tmp As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

			' Values are matched by member name, not by number, so the two enums may number their
			' members differently.
			Select Case objEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Add
					Tmp = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Add
				Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.[Nothing]
					Tmp = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.[Nothing]
				Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Delete
					Tmp = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete
				Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Update
					Tmp = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Update
				Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.StrongDel
					Tmp = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.StrongDel
				Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.SelectiveDel
					Tmp = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.SelectiveDel
				Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.UserAdd
					Tmp = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.UserAdd
			End Select

			Return Tmp

		End Function
	End Class
End Namespace
