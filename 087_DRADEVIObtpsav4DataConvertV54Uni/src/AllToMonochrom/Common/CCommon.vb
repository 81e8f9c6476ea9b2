Namespace AllToMonochrom.Common
	''' <summary>
	''' DATAOBJECT V54. => DATAOBJECT V54. クラス：共通定数、列挙体
	''' </summary>
	Public Class CCommon

		''' <summary>
		''' Each listed flag maps to itself. A value outside these cases falls through and returns
		''' the enum's default value, 0.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_HIDDEN
					Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_HIDDEN
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_FALSE
					Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_FALSE
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_TRUE
					Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_TRUE
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_LOCK
					Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_LOCK
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_ALL
					Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_ALL
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_ERROR
					Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_ERROR
				Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_KEEP
					Return DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EDIT_FLAG_KEEP
			End Select
		End Function

		''' <summary>
		''' 「ファンクション制限」のproperty：file=driver.xml、6.1.09.Function項目の一括変換
		''' </summary>
		Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String
			' A missing value becomes an empty string, not "Off".
			If source Is Nothing Then
				Return ""
			End If

			' Examples: ("All", any) gives "All", ("Off", any) gives "Off", ("BlackOnly", True)
			' gives "All", and ("Xyz", any) gives "Off".
			Select Case source
				Case "All"
					Return source
				Case "BlackOnly"
					' When the option is False, "BlackOnly" falls out of the Select and reaches
					' the final return, so it becomes "Off".
					If bBlackToAll = True Then
						Return "All"
					End If
				Case "Off"
					Return source
				Case Else
					Return "Off"
			End Select
			Return "Off"
		End Function

	End Class
End Namespace
