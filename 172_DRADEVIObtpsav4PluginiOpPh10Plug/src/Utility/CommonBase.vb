' Base class with a shared helper that turns a validation error status into a resource key for
' data grid input checks.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed

Namespace Utility
	Public Class CommonBase

#Region "DataGridView「入力共通変数」「入力共通メソッド」 "
        ''' <summary>
        ''' Protected and Shared, so only CommonBase and classes derived from it can call it, and no
        ''' instance is needed.
        ''' </summary>
        Protected Shared Function getResource(ByVal enumErrorStatus As ERR_STATUS, ByVal strFormatPatternValue As String) As String

            ' Each listed ERR_STATUS value yields the ValidateError_Neccesary key whatever
            ' strFormatPatternValue holds. Any value outside the list yields an empty string.
            Select Case enumErrorStatus
                Case ERR_STATUS.EnumValue
                    Return ("ValidateError_Neccesary")
                Case ERR_STATUS.FormatPattern
                    If strFormatPatternValue = "" Then
                        Return ("ValidateError_Neccesary")
                    Else
                        Return ("ValidateError_Neccesary")
                    End If
                Case ERR_STATUS.MaxLength
                    Return ("ValidateError_Neccesary")
                Case ERR_STATUS.MaxValue
                    Return ("ValidateError_Neccesary")
                Case ERR_STATUS.MinLength
                    Return ("ValidateError_Neccesary")
                Case ERR_STATUS.MinValue
                    Return ("ValidateError_Neccesary")
                Case ERR_STATUS.Necessary
                    Return ("ValidateError_Neccesary")
                Case ERR_STATUS.Numeric
                    Return ("ValidateError_Neccesary")
                Case ERR_STATUS.[System]
                    Return ("ValidateError_Neccesary")
                Case ERR_STATUS.Type
                    Return ("ValidateError_Neccesary")
                Case Else
                    Return ("")
            End Select
        End Function

#End Region

    End Class
End Namespace
