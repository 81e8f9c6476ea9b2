' Keeps five fields related to a certificate's public key as plain strings, with no parsing or
' validation. The constructor sets each field to an empty string. Copy duplicates all five into a
' new instance, and Equals compares them in declaration order, stopping at the first mismatch.
Imports System.Xml.Serialization
Namespace AdminInfo.Certificate
    ''' Device内部の情報
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV67.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

        Private myAlgorithm As String
        Public Property Algorithm() As String
            Get
                Return (myAlgorithm)
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property

        Private mySubjectPublicKey As String
        Public Property SubjectPublicKey() As String
            Get
                Return (mySubjectPublicKey)
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property

        Private myIssuerUniqueID As String
        Public Property IssuerUniqueID() As String
            Get
                Return (myIssuerUniqueID)
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property

        Private mySubjectUniqueID As String
        Public Property SubjectUniqueID() As String
            Get
                Return (mySubjectUniqueID)
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property

        Private myExtension As String
        Public Property Extension() As String
            Get
                Return (myExtension)
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property
        ''' <summary>
        ''' Starting every field as an empty string keeps Equals from failing on a freshly built
        ''' instance. A field later set to Nothing makes Equals throw when that instance is the one
        ''' Equals is called on.
        ''' </summary>
        Public Sub New()
            myAlgorithm = ""
            mySubjectPublicKey = ""
            myIssuerUniqueID = ""
            mySubjectUniqueID = ""
            myExtension = ""
        End Sub
        ''' <summary>
        ''' Strings are immutable, so assigning them gives a copy that shares no mutable state with
        ''' the source.
        ''' </summary>
        Public Function Copy() As CSubjectPublicKeyInfo
            Dim objResult As New CSubjectPublicKeyInfo()
            With objResult
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return (objResult)
        End Function
        ''' <summary>
        ''' Comparison is ordinal and case-sensitive, so a key string that differs only in letter
        ''' case makes the objects unequal. objInfo must not be Nothing. Because this is an overload
        ''' rather than an override of Object.Equals, collection lookups that go through Object do
        ''' not use it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            With objInfo
                If (Me.Algorithm.Equals(.Algorithm) = False) Then Return (False)
                If (Me.SubjectPublicKey.Equals(.SubjectPublicKey) = False) Then Return (False)
                If (Me.IssuerUniqueID.Equals(.IssuerUniqueID) = False) Then Return (False)
                If (Me.SubjectUniqueID.Equals(.SubjectUniqueID) = False) Then Return (False)
                If (Me.Extension.Equals(.Extension) = False) Then Return (False)
            End With
            Return (True)
        End Function

    End Class
End Namespace
