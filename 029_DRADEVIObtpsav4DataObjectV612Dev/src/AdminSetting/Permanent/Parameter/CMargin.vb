Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The copy margin setting (CPermanentCopy.Margin). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMargin

        Public Function Copy() As CMargin
            Return New CMargin
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMargin) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
