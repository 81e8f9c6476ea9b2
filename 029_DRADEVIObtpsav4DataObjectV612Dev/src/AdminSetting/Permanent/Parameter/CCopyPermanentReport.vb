Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The copy report setting (CPermanentCopy.Report). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCopyPermanentReport

        Public Function Copy() As CCopyPermanentReport
            Return New CCopyPermanentReport
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCopyPermanentReport) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
