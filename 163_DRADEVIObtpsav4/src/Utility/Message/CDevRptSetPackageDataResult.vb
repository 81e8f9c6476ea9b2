' Device report with the outcome for one package file: the item and FileID it concerns, the
' device's MacAddress and a CResultInfo. Every element is unqualified, so child elements carry no
' namespace. RequestItem is matched by enum member name, so a name not listed fails
' deserialization.
Imports System.Xml.Serialization

Namespace Utility.Message

    <XmlType(TypeName:="DevRptSetPackageDataResult")> _
    Public Class CDevRptSetPackageDataResult

        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
            Public RequestItem As RequestItemEnum
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
            Public FileID As Integer
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
            Public MacAddress As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
            Public ResultInfo As CResultInfo

        Public Enum RequestItemEnum
            UserAuth
            BiometricAuthData
            CardAuthData
            Track
            Abbr
            GroupAbbr
            ProgramKey
            AbbrSmime
            ProgramSmime
            Photo
            UserBox
        End Enum


    End Class
End Namespace
