' Holds a certificate's public-key details as five plain strings: algorithm, key, issuer and
' subject unique IDs, and extension text. No string is decoded or validated here. The constructor
' sets each member to an empty string, and Copy and Equals handle the five in one fixed order.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

        ' Member Variables
        Private myAlgorithm As String
        Private mySubjectPublicKey As String
        Private myIssuerUniqueID As String
        Private mySubjectUniqueID As String
        Private myExtension As String

        ' Properties
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property

        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property

        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property

        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property

        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on every member of a
        ''' fresh or deserialized instance.
        ''' </summary>
        Public Sub New()
            myAlgorithm = ""
            mySubjectPublicKey = ""
            myIssuerUniqueID = ""
            mySubjectUniqueID = ""
            myExtension = ""
        End Sub

        Public Function Copy() As CSubjectPublicKeyInfo
            ' The new instance receives each string reference. Because strings are immutable,
            ' later setter calls on either object do not affect the other.
            Dim _obj As CSubjectPublicKeyInfo = New CSubjectPublicKeyInfo
            With Me
                _obj.Algorithm = .Algorithm
                _obj.SubjectPublicKey = .SubjectPublicKey
                _obj.IssuerUniqueID = .IssuerUniqueID
                _obj.SubjectUniqueID = .SubjectUniqueID
                _obj.Extension = .Extension
            End With

            Return _obj
        End Function

        Public Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' Comparison is ordinal and case-sensitive, so key text that differs only in letter
            ' case or whitespace is unequal. Equals returns False at the first mismatching member,
            ' and a Nothing argument raises NullReferenceException.
            With objInfo
                If Me.Algorithm.Equals(.Algorithm) = False Then Return False
                If Me.SubjectPublicKey.Equals(.SubjectPublicKey) = False Then Return False
                If Me.IssuerUniqueID.Equals(.IssuerUniqueID) = False Then Return False
                If Me.SubjectUniqueID.Equals(.SubjectUniqueID) = False Then Return False
                If Me.Extension.Equals(.Extension) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
