Namespace Define.Schema.Constant.Parameter
    ''' <summary>
    ''' The WSDL files of the plug-in's definition folder (Define\DenebRENNEVOPh10Plugin\WSDL), one
    ''' public member each, named as its file. The definitions read none yet, so it names none.
    ''' </summary>
    Public NotInheritable Class SDKWSDLFileName
    End Class
End Namespace
