Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The device system setting (CPermanentDevice.SystemInfo). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPermanentSystem

        Public Function Copy() As CPermanentSystem
            Return New CPermanentSystem
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPermanentSystem) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
