' Holds a certificate's subject public key data as five strings: algorithm, key, issuer and
' subject unique IDs, and extension. They are serialized to XML as text and never decoded here.
' Copy duplicates all five fields, and Equals compares them in declaration order, stopping at the
' first difference.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    ''' <summary>
    ''' <para>Description       : SubjectPublicKeyInfo information out input</para>
    ''' <para>Created on        : 05/06/2010</para>
    ''' <para>Modification Hist: N/A</para>
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo
        ''' <summary>
        ''' Each of the five fields defaults to an empty string so that Equals can call .Equals on
        ''' it directly. Assigning Nothing to any of them makes Equals throw on this instance.
        ''' </summary>
        Private myAlgorithm As String = ""
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal value As String)
                myAlgorithm = value
            End Set
        End Property

        ''' <summary>
        ''' The key is kept as opaque text, and this class attaches no encoding to it.
        ''' </summary>
        Private mySubjectPublicKey As String = ""
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal value As String)
                mySubjectPublicKey = value
            End Set
        End Property

        Private myIssuerUniqueID As String = ""
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal value As String)
                myIssuerUniqueID = value
            End Set
        End Property

        Private mySubjectUniqueID As String = ""
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal value As String)
                mySubjectUniqueID = value
            End Set
        End Property

        Private myExtension As String = ""
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal value As String)
                myExtension = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the references gives a copy that changes to the
        ''' original cannot affect.
        ''' </summary>
        Public Function Copy() As CSubjectPublicKeyInfo
            Dim retObj As New CSubjectPublicKeyInfo()
            With retObj
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' This overloads Object.Equals rather than overriding it, so ArrayList searches that hold
        ''' this type still compare by reference. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            With objInfo
                If Not Me.Algorithm.Equals(.Algorithm) Then Return False
                If Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then Return False
                If Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then Return False
                If Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then Return False
                ' Each comparison is ordinal and case-sensitive, which includes the key text.
                If Not Me.Extension.Equals(.Extension) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
