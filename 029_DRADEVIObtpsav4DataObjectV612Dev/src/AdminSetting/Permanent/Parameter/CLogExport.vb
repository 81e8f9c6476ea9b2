Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The device log export setting (CPermanentDevice.LogExport). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CLogExport

        Public Function Copy() As CLogExport
            Return New CLogExport
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLogExport) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
