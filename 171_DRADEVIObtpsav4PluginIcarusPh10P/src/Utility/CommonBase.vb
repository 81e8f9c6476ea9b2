' Maps a validation error status to the resource key of its error message; the function is
' protected and shared, so derived classes call it without an instance.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility

#Region " CommonBase class "

Namespace Utility

    ''' <summary>
    ''' Holds no state, and its single member is shared.
    ''' </summary>
    Public Class CommonBase

        ''' <summary>
        ''' Get error message
        ''' </summary>
        ''' <param name="enumErrorStatus">error status</param>
        ''' <param name="strFormatPatternValue">format pattern value</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Shared Function getResource(ByVal enumErrorStatus As Define.Constant.Fixed.ERR_STATUS, _
                                              ByVal strFormatPatternValue As String) As String
            ' Each listed status returns the same key, so callers get one message whatever rule
            ' failed; for example MaxLength gives ValidateError_Neccesary.
            Select Case enumErrorStatus
                Case Define.Constant.Fixed.ERR_STATUS.EnumValue
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.FormatPattern
                    ' The format pattern value is only read here, and both branches give the same
                    ' key, so an empty or a filled pattern reads alike.
                    If strFormatPatternValue = "" Then
                        Return "ValidateError_Neccesary"
                    Else
                        Return "ValidateError_Neccesary"
                    End If
                Case Define.Constant.Fixed.ERR_STATUS.MaxLength
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.MaxValue
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.MinLength
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.MinValue
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.Necessary
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.Numeric
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.System
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.Type
                    Return "ValidateError_Neccesary"
                ' A status outside the listed ones returns an empty string instead of a key.
                Case Else
                    Return ""
            End Select
        End Function
    End Class

End Namespace

#End Region
