Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The device command setting (CPermanentDevice.Command). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPermanentCommand

        Public Function Copy() As CPermanentCommand
            Return New CPermanentCommand
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPermanentCommand) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
