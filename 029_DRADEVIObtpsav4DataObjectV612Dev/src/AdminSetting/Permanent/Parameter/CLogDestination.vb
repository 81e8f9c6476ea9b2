Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The device log destination setting (CPermanentDevice.LogDestination). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CLogDestination

        Public Function Copy() As CLogDestination
            Return New CLogDestination
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLogDestination) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
