Imports DRADEVIO.bt.psa.v4.Plugin.EagleHPh10MR3Plugin.Define.Constant

Namespace Utility

    ''' <summary>
    ''' Turns a check's error into the resource key of its message.
    ''' </summary>
    Public Class CValidateError

        ''' <summary>The resource key of an error kind, "ValidateError_" and the kind's name.</summary>
        Public Shared Function ToResource(ByVal enmErrorStatus As Fixed.ERR_STATUS, ByVal strFormatPatternValue As String) As String
            Return "ValidateError_" & enmErrorStatus.ToString()
        End Function

    End Class

End Namespace
