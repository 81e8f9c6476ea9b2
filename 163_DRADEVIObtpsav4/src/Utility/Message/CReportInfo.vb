' XML ReportInfo record of an on/off switch, an address and a port. Enable defaults to On, the
' zero enum value.
Imports System.Xml.Serialization

Namespace Utility.Message

    <XmlType(TypeName:="ReportInfo")> _
    Public Class CReportInfo
        Public Enable As EnableEnum
        Public Address As String
        Public PortNo As Integer

        Public Enum EnableEnum
            [On]
            Off
        End Enum
    End Class
End Namespace
