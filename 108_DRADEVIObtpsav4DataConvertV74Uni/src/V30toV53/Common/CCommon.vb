' Translates version 3 values into their version 4 forms for the converters: edit flags are mapped
' member by member, and text flags are turned into Boolean values.
Namespace V30toV53.Common
	Public Class CCommon

		''' <summary>
		''' 編集フラグを変換する
		''' </summary>
		''' <param name="objEditFlag">編集フラグ</param>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

			' This is never assigned, so a V3 flag that matches none of the cases below comes back
			' as the V4 enum's default (zero) value.
			Dim enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

			Select Case objEditFlag
			    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			Return enmEditFlag

		End Function


		''' <summary>
		''' Empty text, or Nothing (VB's = treats Nothing as empty), gives False. Any other text
		''' goes through VB's String-to-Boolean conversion: "True" or "false" work, numeric text is
		''' True unless zero, and other text throws InvalidCastException.
		''' </summary>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = "" Then
				Return False		'パラメタ無しの場合、Falseを返す
			Else
				Return CType(strParam, Boolean)
			End If
		End Function
	End Class
End Namespace
