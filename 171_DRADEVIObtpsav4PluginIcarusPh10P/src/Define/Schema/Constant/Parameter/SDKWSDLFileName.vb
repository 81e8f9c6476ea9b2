Namespace Define.Schema.Constant.Parameter
    ''' <summary>
    ''' The WSDL files the SDK extracts into Define\IcarusPh10Plugin\WSDL. The load control's retry
    ''' reads its public shared members by reflection; it has none, so none is found missing.
    ''' </summary>
    Public Class SDKWSDLFileName
    End Class
End Namespace
