' Maps a validation error status to the resource key of the message to show. Derived classes share
' it through a protected shared function.
Namespace Utility
Public Class CommonBase

#Region "Move from Validete.vb"
    '============================================================================
    'Name: getResource
    'Function: Un/Common for All
    'Create: 20080623
    'Modify: 20080625
    '============================================================================
    Protected Shared Function getResource(ByVal enumErrorStatus As Define.Constant.Fixed.ERR_STATUS, _
                                 ByVal strFormatPatternValue As String) As String

        ' Each listed status, including FormatPattern whether or not strFormatPatternValue is
        ' empty, returns the key "ValidateError_Neccesary". For example, ERR_STATUS.MaxLength
        ' gives that key. A status not listed falls to Case Else and yields an empty string
        ' instead of a key.
        Select Case enumErrorStatus
            Case Define.Constant.Fixed.ERR_STATUS.EnumValue
                Return "ValidateError_Neccesary"
            Case Define.Constant.Fixed.ERR_STATUS.FormatPattern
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
            Case Else
                Return ""
        End Select
    End Function

#End Region

End Class
End Namespace
