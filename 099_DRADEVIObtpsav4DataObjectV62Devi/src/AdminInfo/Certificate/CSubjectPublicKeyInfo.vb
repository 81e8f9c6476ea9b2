' Carries five text fields describing a certificate's subject public key and the issuer and
' subject unique identifiers, serialized to XML under the certificate namespace. Copy creates a
' new instance and assigns each of the five strings. Equals walks the same five fields in the same
' order and returns False at the first mismatch. Because strings are immutable, the copy and the
' original never affect each other.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate

    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

#Region "Member Variables and Attributes"
        ''' <summary>
        ''' Each backing field starts as an empty string, which lets Equals call String.Equals on
        ''' every property of a freshly constructed instance.
        ''' </summary>
        Private myAlgorithm As String = ""
        Public Property Algorithm() As String
            Get
                Return Me.myAlgorithm
            End Get
            Set(ByVal value As String)
                Me.myAlgorithm = value
            End Set
        End Property

        ''' <summary>
        ''' The key is kept as plain text and compared character by character, so the same key
        ''' written in upper-case and in lower-case hex counts as different.
        ''' </summary>
        Private mySubjectPublicKey As String = ""
        Public Property SubjectPublicKey() As String
            Get
                Return Me.mySubjectPublicKey
            End Get
            Set(ByVal value As String)
                Me.mySubjectPublicKey = value
            End Set
        End Property

        Private myIssuerUniqueID As String = ""
        Public Property IssuerUniqueID() As String
            Get
                Return Me.myIssuerUniqueID
            End Get
            Set(ByVal value As String)
                Me.myIssuerUniqueID = value
            End Set
        End Property

        Private mySubjectUniqueID As String = ""
        Public Property SubjectUniqueID() As String
            Get
                Return Me.mySubjectUniqueID
            End Get
            Set(ByVal value As String)
                Me.mySubjectUniqueID = value
            End Set
        End Property

        Private myExtension As String = ""
        Public Property Extension() As String
            Get
                Return Me.myExtension
            End Get
            Set(ByVal value As String)
                Me.myExtension = value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        ''' Create an instace and returns.
        ''' </summary>
        ''' <returns>Returns the generated instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectPublicKeyInfo
            ' A new property has to be added both here and in Equals; a field left out of Copy
            ' comes back as an empty string in the copy.
            Dim retInfo As New CSubjectPublicKeyInfo
            With retInfo
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' To compare the instances.
        ''' </summary>
        ''' <param name="objInfo">The instance to compare.</param>
        ''' <returns>True - The instances are same.<br/>
        ''' False - The instances are not same.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' Checks run in declaration order with ordinal comparison; for example, Algorithm
            ' values "RSA" and "rsa" return False before the key itself is compared.
            With objInfo
                If Not Me.Algorithm.Equals(.Algorithm) Then Return False
                If Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then Return False
                If Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then Return False
                If Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then Return False
                If Not Me.Extension.Equals(.Extension) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
