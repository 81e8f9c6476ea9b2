' Holds a certificate's validity window as two free-form strings, notBefore and notAfter, and
' serializes them to XML. No date is ever parsed. Copy and Equals handle both fields, and GetTerm
' joins them into one display string.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    ''' <summary>
    ''' <para>Description       : Certificate information out input</para>
    ''' <para>Created on        : 05/06/2010</para>
    ''' <para>Modification Hist: N/A</para>
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity
        ''' <summary>
        ''' Starts empty so that Equals and GetTerm work on a fresh instance without null checks.
        ''' </summary>
        Private mynotBefore As String = ""
        ''' <summary>
        ''' Date before
        ''' </summary>
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal value As String)
                mynotBefore = value
            End Set
        End Property

        Private mynotAfter As String = ""
        ''' <summary>
        ''' Date after
        ''' </summary>
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal value As String)
                mynotAfter = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CCertificateInfValidity
            Dim retObj As New CCertificateInfValidity()
            With retObj
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' The comparison is a case-sensitive string match, and objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo
                If Not Me.notBefore.Equals(.notBefore) Then Return False
                If Not Me.notAfter.Equals(.notAfter) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Reads the backing fields directly. For example, notBefore "A" and notAfter "B" give "A -
        ''' B", and two empty fields give " - ".
        ''' </summary>
        Public Function GetTerm() As String
            Return mynotBefore + " - " +
            mynotAfter
        End Function
    End Class
End Namespace
