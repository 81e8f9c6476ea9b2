' Two serializable certificate-detail records made only of strings. CCertificateInfValidity holds
' the validity bounds notBefore and notAfter. CSubjectPublicKeyInfo holds the key algorithm, the
' public key, the issuer and subject unique IDs and the extension text. Both constructors start
' every field as an empty string, and Copy copies each field into a new instance. Equals compares
' the fields in declaration order with case-sensitive String.Equals and returns False at the first
' difference, and GetTerm joins the two bounds into one display string.
Imports System.Xml.Serialization
Namespace AdminInfo.Certificate
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

        Public Sub New()
            mynotBefore = ""
            mynotAfter = ""
        End Sub


        ''' <summary>
        ''' The bounds are stored as text exactly as supplied and are never parsed, so Equals and
        ''' GetTerm treat them as plain strings.
        ''' </summary>
        Private mynotBefore As String
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property

        Private mynotAfter As String
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

        Public Function Copy() As CCertificateInfValidity
            Copy = New CCertificateInfValidity
            With Copy
                .notBefore = notBefore
                .notAfter = notAfter
            End With
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither field on this object may be Nothing, or the
        ''' calls throw NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo
                If Not notBefore.Equals(objInfo.notBefore) Then Return False
                If Not notAfter.Equals(objInfo.notAfter) Then Return False

                Return True
            End With
        End Function

        ''' <summary>
        ''' With no access modifier this method is Public by default. The bounds are joined with " -
        ''' " and nothing is trimmed: notBefore "X" and notAfter "Y" give "X - Y".
        ''' </summary>
        Function GetTerm() As String
            Return mynotBefore & " - " & mynotAfter
        End Function

    End Class

    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

        Public Sub New()
            myAlgorithm = ""
            mySubjectPublicKey = ""
            myIssuerUniqueID = ""
            mySubjectUniqueID = ""
            myExtension = ""
        End Sub

        Private myAlgorithm As String
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property

        Private mySubjectPublicKey As String
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property

        Private myIssuerUniqueID As String
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property

        Private mySubjectUniqueID As String
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property

        Private myExtension As String
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property

        ''' <summary>
        ''' The copy shares the field strings by reference, but strings are immutable, so a later
        ''' change to either object cannot affect the other.
        ''' </summary>
        Public Function Copy() As CSubjectPublicKeyInfo
            Copy = New CSubjectPublicKeyInfo
            With Copy
                .Algorithm = Algorithm
                .SubjectPublicKey = SubjectPublicKey
                .IssuerUniqueID = IssuerUniqueID
                .SubjectUniqueID = SubjectUniqueID
                .Extension = Extension
            End With
        End Function

        ''' <summary>
        ''' Fields are compared in the order Algorithm, SubjectPublicKey, IssuerUniqueID,
        ''' SubjectUniqueID, Extension, so two records whose key text differs only in letter case
        ''' compare unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            With objInfo
                If Not Algorithm.Equals(objInfo.Algorithm) Then Return False
                If Not SubjectPublicKey.Equals(objInfo.SubjectPublicKey) Then Return False
                If Not IssuerUniqueID.Equals(objInfo.IssuerUniqueID) Then Return False
                If Not SubjectUniqueID.Equals(objInfo.SubjectUniqueID) Then Return False
                If Not Extension.Equals(objInfo.Extension) Then Return False

                Return True
            End With
        End Function
    End Class

End Namespace
