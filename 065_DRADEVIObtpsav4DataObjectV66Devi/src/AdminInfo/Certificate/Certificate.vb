' Holds certificate data as plain strings in two serializable classes: a validity period and the
' subject public key details. Each class starts every field empty, copies itself field by field
' into a new object, and compares field by field with ordinal, case-sensitive string equality.
' CCertificateInfValidity can also format its period as one display string.
Namespace AdminInfo.Certificate

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

        ''' <summary>
        ''' The value is stored as given and never parsed as a date, so Equals and GetTerm work on
        ''' the raw text.
        ''' </summary>
        Private mynotBefore As String = ""
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal value As String)
                mynotBefore = value
            End Set

        End Property

        Private mynotAfter As String = ""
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

        ''' <summary>
        ''' Strings are immutable, so copying the references gives a copy that later changes to this
        ''' object cannot affect.
        ''' </summary>
        Public Function Copy() As CCertificateInfValidity
            Dim objData As New CCertificateInfValidity
            With objData
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return objData
        End Function

        ''' <summary>
        ''' Returns False at the first field that differs. objInfo and both fields on this object
        ''' must be non-Nothing, or a NullReferenceException is thrown.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo

                If Not notBefore.Equals(.notBefore) Then Return False
                If Not notAfter.Equals(.notAfter) Then Return False
            End With

            Return True
        End Function


        ''' <summary>
        ''' Joins the two bounds with a spaced hyphen. For example, notBefore start and notAfter end
        ''' give start - end.
        ''' </summary>
        Public Function GetTerm() As String

            Dim rtvValue As String = mynotBefore & " - " & mynotAfter
            Return rtvValue

        End Function


    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

        ''' <summary>
        ''' All five values are held as single strings, Extension included, and each is compared as
        ''' a whole.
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

        Public Function Copy() As CSubjectPublicKeyInfo
            Dim objData As New CSubjectPublicKeyInfo
            With objData
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return objData
        End Function

        ''' <summary>
        ''' Checks the fields in declaration order and stops at the first mismatch. objInfo must not
        ''' be Nothing, because the With block reads its members directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            With objInfo

                If Not Algorithm.Equals(.Algorithm) Then Return False
                If Not SubjectPublicKey.Equals(.SubjectPublicKey) Then Return False
                If Not IssuerUniqueID.Equals(.IssuerUniqueID) Then Return False
                If Not SubjectUniqueID.Equals(.SubjectUniqueID) Then Return False
                If Not Extension.Equals(.Extension) Then Return False

            End With

            Return True
        End Function

    End Class

End Namespace
