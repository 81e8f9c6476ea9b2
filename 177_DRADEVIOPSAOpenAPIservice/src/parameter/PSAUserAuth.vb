Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System

Namespace parameter
    ''' <summary>Auth information of the person to operator</summary>
    Public Class COperatorInfo
        ''' <summary>User type code(Administrator(sysadmin):1, Machineadmin:2, Function admin:4, Undefined:8, User:16, Guest:46)</summary>
        ''' <remarks>Use in the authentication by Open API</remarks>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public UserType As String
        ''' <summary>User name</summary>
        ''' <remarks>Use in the authentication by Open API</remarks>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public UserName As String
        ''' <summary>Password</summary>
        ''' <remarks>Use in the authentication by Open API</remarks>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Password As String
        ''' <summary>Device authorization code</summary>
        ''' <remarks>Use in the authentication by Open API</remarks>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AuthNo As String
    End Class

    ''' <summary>Auth information of the owner</summary>
    ''' <remarks>Use in the network scan and the sending and receiving of email and the box operation</remarks>
    Public Class COwnerInfo
        ''' <summary>User name</summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public UserName As String
        ''' <summary>Password</summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Password As String
        ''' <summary>Device authorization code</summary>
        ''' <remarks>6-digits of success</remarks>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AuthNo As String
    End Class
End Namespace
