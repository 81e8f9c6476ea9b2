Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Manual staple setting of the power settings (CPower.ManualStapleSetting). Its V72 callers
    ''' only copy and compare it, and no version holds the class, so it carries no fields: every
    ''' instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV72.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CManualStapleSetting

        Public Function Copy() As CManualStapleSetting
            Return New CManualStapleSetting
        End Function

        Public Overloads Function Equals(ByVal objInfo As CManualStapleSetting) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
