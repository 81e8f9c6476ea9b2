' Shared helpers for the V3.0 to V5.3 converters. One maps the edit-flag enum member by member,
' and one turns "0"/"1" style strings into Boolean.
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

			' Each of the seven V3.0 flags maps to the V5.3 member of the same name; any other
			' value falls out of the Select, and the function then returns the enum's default
			' (zero) value.
			Select Case objEditFlag
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

		''' <summary>
		''' ”0”、”1”をfalse,trueに変換("""のときfalseを返す）
		''' </summary>
		    ''' <param name="strParam"></param>
		''' <returns>Boolean</returns>
		''' <remarks></remarks>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also compares equal to "", so both Nothing and empty give
            ' False without reaching CBool.
            If strParam = "" Then Return False
            ' CBool accepts "True"/"False" and numeric text, so "0" gives False and "1" or "2"
            ' gives True; any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function
	End Class

End Namespace
