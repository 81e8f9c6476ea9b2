Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The device log target setting (CPermanentDevice.LogTarget). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CLogTarget

        Public Function Copy() As CLogTarget
            Return New CLogTarget
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLogTarget) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
