Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' IC card authentication setting (CAuthDeviceSetting.IccAuthenticatonSetting). Its V727
    ''' callers only copy and compare it, and no version holds its fields, so it carries none:
    ''' every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV727.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CIccAuthenticationSetting

        Public Function Copy() As CIccAuthenticationSetting
            Return New CIccAuthenticationSetting
        End Function

        Public Overloads Function Equals(ByVal objInfo As CIccAuthenticationSetting) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
