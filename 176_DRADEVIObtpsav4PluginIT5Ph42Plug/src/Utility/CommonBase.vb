' Base class with a shared helper that turns a validation error status into a message resource
' key.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant


Namespace Utility
    Public Class CommonBase

        ''' <summary>
        ''' Every status listed in the Select, including FormatPattern whether or not its pattern
        ''' value is empty, returns the same key "ValidateError_Neccesary". Any status not listed
        ''' returns an empty string, so strFormatPatternValue never changes the result. Only derived
        ''' classes can call it.
        ''' </summary>
        Protected Shared Function getResource(ByVal enumErrorStatus As Define.Constant.Fixed.ERR_STATUS, ByVal strFormatPatternValue As String) As String

            Select Case enumErrorStatus
                Case Fixed.ERR_STATUS.EnumValue
                    Return "ValidateError_Neccesary"
                Case Fixed.ERR_STATUS.FormatPattern
                    If strFormatPatternValue = "" Then
                        Return "ValidateError_Neccesary"
                    Else
                        Return "ValidateError_Neccesary"
                    End If
                Case Fixed.ERR_STATUS.MaxLength
                    Return "ValidateError_Neccesary"
                Case Fixed.ERR_STATUS.MaxValue
                    Return "ValidateError_Neccesary"
                Case Fixed.ERR_STATUS.MinLength
                    Return "ValidateError_Neccesary"
                Case Fixed.ERR_STATUS.MinValue
                    Return "ValidateError_Neccesary"
                Case Fixed.ERR_STATUS.Necessary
                    Return "ValidateError_Neccesary"
                Case Fixed.ERR_STATUS.Numeric
                    Return "ValidateError_Neccesary"
                Case Fixed.ERR_STATUS.System
                    Return "ValidateError_Neccesary"
                Case Fixed.ERR_STATUS.Type
                    Return "ValidateError_Neccesary"
                Case Else
                    Return ""
            End Select

        End Function
    End Class

End Namespace
