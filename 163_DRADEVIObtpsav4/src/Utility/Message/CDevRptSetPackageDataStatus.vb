' Status report read like the result report. Here RequestItem is a plain string, so any item name
' the device sends is accepted without matching an enum.
Imports System.Xml.Serialization

Namespace Utility.Message

    ''' <summary>
    ''' 機器からのパッケージ処理状況通知(処理中のファイルと、その中の処理中の項目)
    ''' </summary>
    <XmlType(TypeName:="DevRptSetPackageDataStatus")> _
    Public Class CDevRptSetPackageDataStatus

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
            Public RequestItem As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
            Public FileID As Integer
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
            Public CurrentID As Integer

    End Class
End Namespace
