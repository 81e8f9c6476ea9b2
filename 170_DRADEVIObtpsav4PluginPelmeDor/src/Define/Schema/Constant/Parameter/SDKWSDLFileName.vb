Namespace Define.Schema.Constant.Parameter
    ''' <summary>
    ''' The service definition files a local file's load unpacks into Define\PelmeDor\WSDL, one
    ''' public member by file name; chkwsdl looks each name up after a failed unpacking. No file
    ''' name is known to this part, so there is none to look for.
    ''' </summary>
    Public Class SDKWSDLFileName
    End Class
End Namespace
