Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Namespace V67toV401.Common
	Public Class CCommon

		''' <summary>
		''' 設定状態を返す
		''' </summary>
		''' <param name="objEditFlag"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
			' Maps each V67 edit flag to the V401 flag of the same name, one to one. A value with
			' no matching Case falls out of the Select and returns the default (zero) value of the
			' V401 EEditFlag.
			Select Case objEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

		End Function
	End Class
End Namespace
