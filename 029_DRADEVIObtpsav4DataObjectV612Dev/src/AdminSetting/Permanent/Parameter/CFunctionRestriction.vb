Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The device function restriction setting (CPermanentDevice.FunctionRestriction). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CFunctionRestriction

        Public Function Copy() As CFunctionRestriction
            Return New CFunctionRestriction
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFunctionRestriction) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
