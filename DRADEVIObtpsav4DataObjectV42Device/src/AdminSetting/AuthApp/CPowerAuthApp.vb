Namespace AdminSetting.AuthApp
    ''' <summary>
    ''' The power-save setting in the form the plug-in hands to the authentication application
    ''' (LowPower, SleepMode and SavePowerKey, as the administrator setting holds them).
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.AuthApp")> _
    Public Class CPowerAuthApp
        Inherits Permanent.CPower
    End Class
End Namespace
