Namespace Define.Utilitys
    ''' <summary>
    ''' Says which device's WSDL files the definitions of the settings (Validater) belong to. The
    ''' load sets it for the device it has just read; the SdkLib keeps each device's WSDL files in
    ''' its own folder under the data folder (WsdlCache\&lt;host&gt;).
    ''' </summary>
    Public Class DefineFileController

        ''' <summary>The address of the device whose WSDL files were set last.</summary>
        Public Shared Property WSDLHostAddress() As String = ""

        Public Shared Sub SetWSDLFile(ByVal strHostAddress As String)
            WSDLHostAddress = strHostAddress
        End Sub

    End Class
End Namespace
