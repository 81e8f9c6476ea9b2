' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its names and device data are V6.1.3's (MfpData).
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constant
#End If
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
#End If

#If IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#End If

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
        Public Shared Sub CheckNeccesaryBox(ByVal objAddressInfo As MfpData.Device.Address.Parameter.CAddressInfo, ByRef strErrorResource As String, ByVal blnUseBoxID As Boolean)
            If blnUseBoxID AndAlso String.IsNullOrEmpty(objAddressInfo.BoxMode.BoxID) Then
                strErrorResource = ToResource(Fixed.ERR_STATUS.Necessary, "")
            End If
        End Sub

        ''' <summary>
        ''' An FTP destination's port is a number, within the definition's range where it has one.
        ''' </summary>
        Public Shared Sub CheckPortNumberFtp(ByVal objAddressInfo As MfpData.Device.Address.Parameter.CAddressInfo, ByRef strErrorResource As String, ByVal objDefine As CDefineItem)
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
