' Gives derived classes one mapping from a validation error status to a resource key.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace Utility
	Public Class CommonBase

		''' <summary>
		''' Every listed status, including FormatPattern whether or not a pattern value is given,
		''' yields "ValidateError_Neccesary", while a status outside the list yields an empty string
		''' instead of a key.
		''' </summary>
		Protected Shared Function getResource(ByVal enumErrorStatus As Define.Constant.Fixed.ERR_STATUS, ByVal strFormatPatternValue As String) As String
			Select Case enumErrorStatus
				Case Define.Constant.Fixed.ERR_STATUS.EnumValue : Return "ValidateError_Neccesary"
				Case Define.Constant.Fixed.ERR_STATUS.FormatPattern
					If strFormatPatternValue = "" Then
						Return "ValidateError_Neccesary"
					Else
						Return "ValidateError_Neccesary"
					End If
				Case Define.Constant.Fixed.ERR_STATUS.MaxLength : Return "ValidateError_Neccesary"
				Case Define.Constant.Fixed.ERR_STATUS.MaxValue : Return "ValidateError_Neccesary"
				Case Define.Constant.Fixed.ERR_STATUS.MinLength : Return "ValidateError_Neccesary"
				Case Define.Constant.Fixed.ERR_STATUS.MinValue : Return "ValidateError_Neccesary"
				Case Define.Constant.Fixed.ERR_STATUS.Necessary : Return "ValidateError_Neccesary"
				Case Define.Constant.Fixed.ERR_STATUS.Numeric : Return "ValidateError_Neccesary"
				Case Define.Constant.Fixed.ERR_STATUS.System : Return "ValidateError_Neccesary"
				Case Define.Constant.Fixed.ERR_STATUS.Type : Return "ValidateError_Neccesary"
				Case Else : Return ""
			End Select
		End Function
	End Class
End Namespace
