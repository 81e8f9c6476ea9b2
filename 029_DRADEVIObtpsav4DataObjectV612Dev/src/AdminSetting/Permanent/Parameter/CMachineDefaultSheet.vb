Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The copy machine default sheet setting (CPermanentCopy.MachineDefaultSheet). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMachineDefaultSheet

        Public Function Copy() As CMachineDefaultSheet
            Return New CMachineDefaultSheet
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMachineDefaultSheet) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
