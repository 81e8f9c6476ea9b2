' Maps a validation error status to the resource key used for its error message, for the classes
' that derive from this base. Every listed status returns the same key, and an unlisted value
' returns an empty string.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility

Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define

Public Class CommonBase

#Region "Protected関数"

    ''' <summary>
    ''' Selects the key from enumErrorStatus alone. strFormatPatternValue is read only in the
    ''' FormatPattern case, and both of its branches return the same key there.
    ''' </summary>
    Protected Shared Function getResource(ByVal enumErrorStatus As ERR_STATUS, ByVal strFormatPatternValue As String) As String
        Select Case enumErrorStatus
            Case ERR_STATUS.EnumValue
                Return "ValidateError_Neccesary"
            Case ERR_STATUS.FormatPattern
                If strFormatPatternValue = "" Then
                    Return "ValidateError_Neccesary"
                Else
                    Return "ValidateError_Neccesary"
                End If
            Case ERR_STATUS.MaxLength
                Return "ValidateError_Neccesary"
            Case ERR_STATUS.MaxValue
                Return "ValidateError_Neccesary"
            Case ERR_STATUS.MinLength
                Return "ValidateError_Neccesary"
            Case ERR_STATUS.MinValue
                Return "ValidateError_Neccesary"
            Case ERR_STATUS.Necessary
                Return "ValidateError_Neccesary"
            Case ERR_STATUS.Numeric
                Return "ValidateError_Neccesary"
            Case ERR_STATUS.System
                Return "ValidateError_Neccesary"
            Case ERR_STATUS.Type
                Return "ValidateError_Neccesary"
            ' A status outside the listed members yields an empty key rather than an exception, so
            ' callers get an empty string back.
            Case Else
                Return ""
        End Select
    End Function

#End Region

End Class
