' Holds two strings, notBefore and notAfter, as an XML-serializable pair with value copy, exact
' equality and a combined text form from GetTerm.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    <XmlType(NameSpace:="DataObject.Device.AdminInfo.Certificate")> _
Public Class CCertificateInfValidity

#Region " Variable "
    Private mynotBefore As String
    Private mynotAfter As String
#End Region

#Region " Public Property "

    Public Property notBefore() As String
        Get
            Return Me.mynotBefore
        End Get
        Set(ByVal Value As String)
            Me.mynotBefore = Value
        End Set
    End Property

    Public Property notAfter() As String
        Get
            Return Me.mynotAfter
        End Get
        Set(ByVal Value As String)
            Me.mynotAfter = Value
        End Set
    End Property

#End Region

#Region "Constructor/Finalize"
    ''' <summary>
    ''' Starting both as empty strings keeps Equals from dereferencing Nothing on a new object.
    ''' </summary>
    Public Sub New()
        Me.mynotBefore = ""
        Me.mynotAfter = ""
    End Sub
#End Region

#Region "Public methods"
    Public Function Copy() As CCertificateInfValidity
        Dim objNewA2 As New CCertificateInfValidity
        With objNewA2
            .notBefore = Me.notBefore
            .notAfter = Me.notAfter
        End With
        Copy = objNewA2
    End Function

    ''' <summary>
    ''' String.Equals here is ordinal and case-sensitive; if Me's value is Nothing it throws, while
    ''' a Nothing value on objInfo just yields False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
        With objInfo
            If (Me.notBefore.Equals(.notBefore) = False) Then
                Return False
            End If
            If (Me.notAfter.Equals(.notAfter) = False) Then
                Return False
            End If
        End With
        Equals = True
    End Function

    ''' <summary>
    ''' Joins the two values with a colon, so X and Y give X:Y; VB's &amp; treats Nothing as empty,
    ''' and a colon inside either value is not escaped.
    ''' </summary>
    Public Function GetTerm() As String
        Return Me.mynotBefore & ":" & Me.mynotAfter
    End Function
#End Region
End Class
End Namespace
