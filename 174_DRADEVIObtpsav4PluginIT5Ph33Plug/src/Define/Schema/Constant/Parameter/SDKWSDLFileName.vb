Namespace Define.Schema.Constant.Parameter
    ''' <summary>
    ''' The WSDL files of the device's definitions that a local load extracts into the data
    ''' folder's Define\IT5Ph33Plugin\WSDL; CMfpLoadControl reads its public members by reflection
    ''' to see whether they are there. No definition file is read in this build, so it names none.
    ''' </summary>
    Public Class SDKWSDLFileName
    End Class
End Namespace
