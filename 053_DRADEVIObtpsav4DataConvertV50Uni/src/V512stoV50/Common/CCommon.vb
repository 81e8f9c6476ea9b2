Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common

Namespace V512stoV50.Common
	Public Class CCommon
		''' <summary>
		''' 変換機能 EEditFlag
		''' </summary>
		''' <param name="objEditFlag">元のEEditFlag</param>
		''' <returns>変換後のEEditFlag</returns>
		''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Dim buf As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' Each V5.12 edit flag maps to the V5.0 member of the same name. A value not listed
            ' leaves buf at its default, so the V5.0 enum's zero value is returned.
            Select Case objEditFlag
				Case CEnumDefine.EEditFlag.Normal
					buf = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Normal

				Case CEnumDefine.EEditFlag.None
					buf = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.None

				Case CEnumDefine.EEditFlag.Add
					buf = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Add

				Case CEnumDefine.EEditFlag.Delete
					buf = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Delete

				Case CEnumDefine.EEditFlag.Update
					buf = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Update

				Case CEnumDefine.EEditFlag.Upgrade
					buf = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Upgrade

				Case CEnumDefine.EEditFlag.Until21
					buf = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Until21

			End Select

			Return buf
		End Function
	End Class
End Namespace
