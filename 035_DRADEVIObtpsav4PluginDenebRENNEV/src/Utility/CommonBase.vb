' Base class that gives derived classes getResource, which maps a validation error status to the
' message resource key to show.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Constant

Namespace Utility
    Public Class CommonBase

#Region "getResource"

        ''' <summary>
        ''' Every status named in the Select returns the same key, "ValidateError_Neccesary",
        ''' whatever strFormatPatternValue holds. A status that is not listed falls to Case Else, so
        ''' callers get an empty string instead of a key.
        ''' </summary>
        Protected Shared Function getResource(ByVal enumErrorStatus As Constant.Fixed.ERR_STATUS, ByVal strFormatPatternValue As String) As String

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

#End Region


    End Class
End Namespace
