Namespace Address.Parameter

    ''' <summary>
    ''' Internet fax mode of a fax configuration, as the converters see
    ''' CFaxConfiguration.IfaxMode (a CIfaxCapability) and read its Capability.
    ''' </summary>
    Public MustInherit Class CIfaxModeFaxConfiguration

        ''' <summary>The internet fax capability.</summary>
        Public MustOverride Property Capability() As CCapability

    End Class
End Namespace
