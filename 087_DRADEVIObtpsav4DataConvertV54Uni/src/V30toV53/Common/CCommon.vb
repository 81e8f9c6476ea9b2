Namespace V30toV53.Common

	''' <summary>
	''' 共通機能でのデータ変換用のクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon

		''' <summary>
		''' モードへの変換（V3.0→V5.3への型変換）
		''' </summary>
		''' <param name="objEditFlag">V3.0の値</param>
		''' <returns>V5.3での値</returns>
		''' <remarks>
		''' <p>引数の値が該当しない場合、既定値 ["0"] が返されます</p>
		''' </remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

			' A value not listed here falls out of the Select. The function then returns the enum
			' default 0.
			Select Case objEditFlag
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.FALSE
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.FALSE
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NO_VALUE
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NO_VALUE
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NEW_VALUE
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NEW_VALUE
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.CHANGE_VALUE
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.CHANGE_VALUE
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DEL_VALUE
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DEL_VALUE
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NO_CHANGE_VALUE
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NO_CHANGE_VALUE
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NO_CHANGE_VALUE_PASSWORD
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NO_CHANGE_VALUE_PASSWORD
			End Select
		End Function

		''' <summary>
		''' ”0”、”1”をfalse,trueに変換("""のときfalseを返す）
		''' </summary>
		    ''' <param name="strParam"></param>
		''' <returns>Boolean</returns>
		''' <remarks></remarks>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also equals "", so both Nothing and "" give False.
            If strParam = "" Then Return False
            ' CBool accepts "True"/"False" and numeric text: "0" gives False and "1" gives True.
            ' Any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function
	End Class

End Namespace
