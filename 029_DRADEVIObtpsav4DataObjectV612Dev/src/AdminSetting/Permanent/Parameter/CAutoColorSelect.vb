Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The copy auto color select setting (CPermanentCopy.AutoColorSelect). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoColorSelect

        Public Function Copy() As CAutoColorSelect
            Return New CAutoColorSelect
        End Function

        Public Overloads Function Equals(ByVal objInfo As CAutoColorSelect) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
