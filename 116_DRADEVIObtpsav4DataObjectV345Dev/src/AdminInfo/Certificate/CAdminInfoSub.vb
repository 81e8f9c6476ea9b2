' Holds two pieces of certificate information as plain strings for XML serialization: the validity
' period, and the subject public key details. Both types copy field by field into a new instance.
' They compare field by field with ordinal, case-sensitive String.Equals and return False at the
' first difference. GetTerm joins the validity bounds into one display string.
Imports Certificate = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminInfo.Certificate

Namespace AdminInfo.Certificate
    ''' <summary>
    ''' notBefore and notAfter are kept as text exactly as given. Nothing here parses them, so no
    ''' order between the two bounds is checked.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity
        Private mynotBefore As String = ""
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property


        Private mynotAfter As String = ""
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings are immutable, so assigning them directly gives a copy that is fully independent
        ''' of this instance.
        ''' </summary>
        Public Function Copy() As CCertificateInfValidity
            Dim objResult As New CCertificateInfValidity()
            With objResult
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Overloads adds this typed Equals beside Object.Equals(Object). That base method still
        ''' applies when the argument is typed as Object, and it compares references. objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo
                If Not Me.notBefore.Equals(.notBefore) Then
                    Return False
                End If
                If Not Me.notAfter.Equals(.notAfter) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' For example, notBefore "X" and notAfter "Y" give "X - Y". The separator is always
        ''' inserted between the two fields.
        ''' </summary>
        Public Function GetTerm() As String
            Return mynotBefore + " - " + mynotAfter
        End Function

    End Class
    ''' <summary>
    ''' Holds five key-related certificate fields as strings, copied and compared in the same order.
    ''' An added field needs a line in both Copy and Equals.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo
        Private myAlgorithm As String = ""
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property


        Private mySubjectPublicKey As String = ""
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property


        Private myIssuerUniqueID As String = ""
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property


        Private mySubjectUniqueID As String = ""
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property


        Private myExtension As String = ""
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property

        Public Function Copy() As CSubjectPublicKeyInfo
            Dim objResult As New CSubjectPublicKeyInfo()
            With objResult
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Any difference in letter case in any of the five strings, such as in SubjectPublicKey
        ''' text, makes the two objects unequal, because String.Equals is ordinal. Me's fields and
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            With objInfo
                If Not Me.Algorithm.Equals(.Algorithm) Then
                    Return False
                End If
                If Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then
                    Return False
                End If
                If Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then
                    Return False
                End If
                If Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then
                    Return False
                End If
                If Not Me.Extension.Equals(.Extension) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
