' Shared helpers for the all-to-monochrome pass over V54 data objects. GetEditFlag passes the
' edit-flag enum through. ConvertFunctionLimitForMonochrom reduces a function-limit string to
' "All", "Off" or an empty string. The user-auth, track and user converters call the mapping on
' each copy, print and print-send limit. They pass the application's bulk-conversion option as
' bBlackToAll.
Namespace AllToMonochrom.Common
	''' <summary>
	''' DATAOBJECT V54. => DATAOBJECT V54. クラス：共通定数、列挙体
	''' </summary>
	Public Class CCommon

		''' <summary>
		''' Each of the seven listed edit flags comes back as the same V54 value, so callers can use
		''' the result wherever the input was used.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

		''' <summary>
		''' 「ファンクション制限」のproperty：file=driver.xml、6.1.09.Function項目の一括変換
		''' </summary>
		Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String
			' Nothing becomes an empty string rather than "Off", so a missing setting stays empty
			' instead of being switched off.
			If source Is Nothing Then
				Return ""
			End If

			Select Case source
				Case "All"
					Return source
				Case "BlackOnly"
					' For example, ("BlackOnly", True) gives "All". With ("BlackOnly", False) the
					' Select ends without returning, and the value falls through to "Off" below.
					If bBlackToAll = True Then
						Return "All"
					End If
				Case "Off"
					Return source
				' Any unrecognised string, including an empty one, is turned into "Off".
				Case Else
					Return "Off"
			End Select
			Return "Off"
		End Function

	End Class
End Namespace
