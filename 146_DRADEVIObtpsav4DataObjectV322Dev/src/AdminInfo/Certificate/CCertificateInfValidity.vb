' Holds a certificate's validity bounds as two strings, notBefore and notAfter, empty by default
' and serialized in the Certificate XML namespace. Copy, Equals and GetTerm work on the stored
' text only; nothing is parsed as a date.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
<XmlType(Namespace:="DataObjectV322.Device.AdminInfo.Certificate")> _
Public Class CCertificateInfValidity
#Region "Member"
    Private mynotBefore As String
    Private mynotAfter As String

#End Region

    Public Sub New()
        mynotBefore = ""
        mynotAfter = ""
    End Sub

    Public Property notBefore() As String
        Get
            Return mynotBefore
        End Get
        Set(ByVal Value As String)
            mynotBefore = Value
        End Set
    End Property

    Public Property notAfter() As String
        Get
            Return mynotAfter
        End Get
        Set(ByVal Value As String)
            mynotAfter = Value
        End Set
    End Property


    ''' <summary>
    ''' Both values are strings, so copying the references yields an independent object.
    ''' </summary>
    Public Function Copy() As CCertificateInfValidity
        Dim obj As CCertificateInfValidity = New CCertificateInfValidity()
        With obj
            .notBefore = notBefore
            .notAfter = notAfter
        End With
        Return obj
    End Function

    Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
        ' objInfo and both of this object's strings must not be Nothing; comparison is ordinal and
        ' case-sensitive.
        With objInfo
            If Not notBefore.Equals(.notBefore) Then
                Return False
            End If
            If Not notAfter.Equals(.notAfter) Then
                Return False
            End If
        End With
        Return True
    End Function

    Public Function GetTerm() As String
        ' Joins the two bounds as stored with " - " between them, so notBefore X and notAfter Y
        ' give "X - Y".
        Return mynotBefore & " - " & mynotAfter
    End Function


End Class
End Namespace
