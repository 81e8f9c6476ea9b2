Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The device warm-up setting (CPermanentDevice.WarmUp). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWarmUp

        Public Function Copy() As CWarmUp
            Return New CWarmUp
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWarmUp) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
