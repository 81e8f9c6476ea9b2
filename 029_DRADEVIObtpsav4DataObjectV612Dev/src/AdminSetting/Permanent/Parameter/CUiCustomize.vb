Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The device UI customize setting (CPermanentDevice.UiCustomize). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CUiCustomize

        Public Function Copy() As CUiCustomize
            Return New CUiCustomize
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUiCustomize) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
