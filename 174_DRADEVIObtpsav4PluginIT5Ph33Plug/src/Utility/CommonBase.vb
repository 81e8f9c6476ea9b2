' Base class that gives derived classes a way to map a validation error status to a resource key
' name.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library

Namespace Utility

Public Class CommonBase

    ''' <summary>
    ''' Each listed ERR_STATUS value, FormatPattern included whether or not a pattern value is
    ''' given, maps to the same key "ValidateError_Neccesary". Any other status returns an empty
    ''' string, so strFormatPatternValue never changes the result.
    ''' </summary>
    Protected Shared Function getResource(ByVal enumErrorStatus As Constant.Fixed.ERR_STATUS, _
                                          ByVal strFormatPatternValue As String) As String

        Select Case enumErrorStatus
            Case Constant.Fixed.ERR_STATUS.EnumValue
                Return "ValidateError_Neccesary"

            Case Constant.Fixed.ERR_STATUS.FormatPattern
                If strFormatPatternValue = "" Then
                    Return "ValidateError_Neccesary"
                Else
                    Return "ValidateError_Neccesary"
                End If

            Case Constant.Fixed.ERR_STATUS.MaxLength
                Return "ValidateError_Neccesary"

            Case Constant.Fixed.ERR_STATUS.MaxValue
                Return "ValidateError_Neccesary"

            Case Constant.Fixed.ERR_STATUS.MinLength
                Return "ValidateError_Neccesary"

            Case Constant.Fixed.ERR_STATUS.MinValue
                Return "ValidateError_Neccesary"

            Case Constant.Fixed.ERR_STATUS.Necessary
                Return "ValidateError_Neccesary"

            Case Constant.Fixed.ERR_STATUS.Numeric
                Return "ValidateError_Neccesary"

            Case Constant.Fixed.ERR_STATUS.System
                Return "ValidateError_Neccesary"

            Case Constant.Fixed.ERR_STATUS.Type
                Return "ValidateError_Neccesary"

            Case Else
                Return ""

        End Select

    End Function

End Class

End Namespace
