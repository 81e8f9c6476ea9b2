' Shared helpers for V23 to V66 conversion. One maps edit flags between the two enums by member
' name, and the other turns a text setting into a Boolean.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV66.Common
	Public Class CCommon

		''' <summary>
		''' 編集種別変換(V23→V66)
		''' </summary>
		''' <param name="objEditFlag">V23.編集種別</param>
        ''' <returns>V66.編集種別</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven named V23 flags maps to the V66 member of the same name, so the
            ' underlying numeric values of the two enums need not match.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' Any other value, such as an integer cast to EEditFlag that names no member, is
                ' reported as Registered.
                Case Else
                    Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function

		''' <summary>
		''' 文字列からBooleanに変換する
		''' </summary>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In VB, comparing Nothing with "" gives True, so both Nothing and the empty string
			' yield False here.
			If (strParam = "") Then
				Return False
			End If

			' The string is converted to Boolean at run time by VB's rules: "True" or "false" in
			' any case parse as such, numeric text gives True unless it is zero (so "1" gives True
			' and "0" gives False), and any other text throws InvalidCastException.
			Return strParam
		End Function

	End Class
End Namespace
