Namespace plugin.loader.proxyclass
    ''' <summary>
    ''' Manifest of a core plugin: the extensions it adds to the program. An extension whose point
    ''' is "deviceinfoitem" adds its properties to the device information of the device list.
    ''' </summary>
    Public Class CPluginManifest
        Public ExtensionList As New List(Of CExtension)
    End Class

    Public Class CExtension
        Public point As String
        Public DeviceInfoItem As New CDeviceInfoItem
    End Class

    Public Class CDeviceInfoItem
        Public PropertyInfo As New List(Of CProperty)
    End Class

    ''' <summary>
    ''' One device information item, with the attributes of a bean definition property.
    ''' </summary>
    Public Class CProperty
        Public Name As String
        Public TypeName As String
        Public Category As String
        Public DefaultValue As String
        Public Label As String
    End Class
End Namespace
