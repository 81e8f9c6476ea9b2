' Holds an XML Fault element's code, text and a pre-created detail.
Option Strict On
Imports System.Xml.Serialization

Namespace Data

    <XmlRoot("Fault")> _
    Public Class CFault
        Public faultcode As String
        Public faultstring As String
        Public detail As New CDetail

    End Class
End Namespace
