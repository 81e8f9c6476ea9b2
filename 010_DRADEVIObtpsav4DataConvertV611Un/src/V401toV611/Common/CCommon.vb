Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V401toV611.Common
Public Class CCommon

	''' <summary>
	''' 共通機能 EditFlag を取得します。
	''' </summary>
	''' <param name="objEditFlag"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	''' <history>	2013/12/20	新規作成</history>
	Public Shared Function GetEditFlag(objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
		' Maps each old edit flag to the new flag of the same name. Any unlisted value reaches
		' Case Else without a Return, so the function yields Nothing, which is the zero value of
		' the new EEditFlag.
		Select Case objEditFlag
			Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.[Add]
				Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.[Add]
			Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.None
				Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.None
			Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Delete
				Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Delete
			Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Edit
				Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edit
			Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Copy
				Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Copy
			Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Move
				Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Move
			Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.AddPrivate
				Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.AddPrivate
			Case Else
		End Select
	End Function

End Class
End Namespace
