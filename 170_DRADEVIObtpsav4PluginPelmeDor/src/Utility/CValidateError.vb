Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter

Namespace Utility
    ''' <summary>
    ''' Turns a check's error into the resource key of its message, and holds the checks of an
    ''' address that the definitions do not cover.
    ''' </summary>
    Public Class CValidateError

        ''' <summary>The resource key of an error kind, "ValidateError_" and the kind's name.</summary>
        Public Shared Function ToResource(ByVal enmErrorStatus As Fixed.ERR_STATUS, ByVal strFormatPatternValue As String) As String
            Return "ValidateError_" & enmErrorStatus.ToString()
        End Function

        ''' <summary>
        ''' A box destination needs its box number when the device uses box IDs.
        ''' </summary>
        Public Shared Sub CheckNeccesaryBox(ByVal objAddressInfo As DataObjectV62.Device.Address.Parameter.CAddressInfo, ByRef strErrorResource As String, ByVal blnUseBoxID As Boolean)
            If blnUseBoxID AndAlso String.IsNullOrEmpty(objAddressInfo.BoxMode.BoxID) Then
                strErrorResource = ToResource(Fixed.ERR_STATUS.Necessary, "")
            End If
        End Sub

        ''' <summary>
        ''' An FTP destination's port is a number, within the definition's range where it has one.
        ''' </summary>
        Public Shared Sub CheckPortNumberFtp(ByVal objAddressInfo As DataObjectV62.Device.Address.Parameter.CAddressInfo, ByRef strErrorResource As String, ByVal objDefine As CDefineItem)
            Dim strPort As String = objAddressInfo.FtpServerMode.PortNo
            If Not IsNumeric(strPort) Then
                strErrorResource = ToResource(Fixed.ERR_STATUS.Numeric, "")
            ElseIf objDefine.Min <> "" AndAlso CLng(strPort) < CLng(objDefine.Min) Then
                strErrorResource = ToResource(Fixed.ERR_STATUS.MinValue, "")
            ElseIf objDefine.Max <> "" AndAlso CLng(strPort) > CLng(objDefine.Max) Then
                strErrorResource = ToResource(Fixed.ERR_STATUS.MaxValue, "")
            End If
        End Sub

    End Class
End Namespace
