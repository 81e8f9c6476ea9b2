' Maps an edit status value from the V67 enumeration onto the V69 enumeration.
Option Strict On

Namespace V67toV69.Common

    ''' <summary>
    ''' 共通
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 項目に対応したステータスを返します
        ''' </summary>
        ''' <param name="objEditFlag">変換元のステータス値</param>
        ''' <returns>変換後のステータス値</returns>
        ''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag

			' ConvertFlag starts at the V69 enumeration's default value. That value is returned
			' for any input that no Case matches.
			Dim ConvertFlag As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag

			' Every Case tests EEditFlag.Modified and yields the V69 Modified. Visual Basic runs
			' only the first matching Case, so Modified maps to Modified and any other input
			' returns ConvertFlag's starting value.
			Select Case objEditFlag
				Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
					ConvertFlag = bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
				Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
					ConvertFlag = bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
				Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
					ConvertFlag = bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
				Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
					ConvertFlag = bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
				Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
					ConvertFlag = bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    ConvertFlag = bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    ConvertFlag = bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

            Return ConvertFlag

        End Function

    End Class

End Namespace
