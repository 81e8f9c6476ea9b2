' Holds the text and nested parts of a certificate's to-be-signed data for XML serialization, with
' a deep Copy and a field-by-field Equals. Seven members are strings that start as empty text. The
' other two are objects created with the instance, so a fresh instance can be copied or compared
' without Nothing checks. Copy and Equals walk the same nine members in the same order, so a
' member added later has to be added to both. Otherwise copies and comparisons would leave it out.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminInfo.Certificate

Namespace AdminInfo

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo")> _
    Public Class CTbsCertificateInf
        ''' <summary>
        ''' Empty-string defaults let Equals call String.Equals on these members directly. A setter
        ''' given Nothing makes that Me-side call throw NullReferenceException.
        ''' </summary>
        Private myVersion As String = ""
        Private mySerialNumber As String = ""
        Private mySignature As String = ""
        Private myIssuer As String = ""
        ''' <summary>
        ''' Created here rather than left Nothing because Copy and Equals call into it without a
        ''' check; the same holds for the public-key member below.
        ''' </summary>
        Private myValidity As New CCertificateInfValidity
        Private mySubject As String = ""
        Private mySubjectPublicKeyInfo As New CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String = ""
        Private mySignatureValue As String = ""

        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property

        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property

        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property

        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal Value As String)
                myIssuer = Value
            End Set
        End Property

        Public Property Validity() As CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As CCertificateInfValidity)
                myValidity = Value
            End Set
        End Property

        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal Value As String)
                mySubject = Value
            End Set
        End Property

        Public Property SubjectPublicKeyInfo() As CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal Value As CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = Value
            End Set
        End Property

        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal Value As String)
                mySignatureAlgorithm = Value
            End Set
        End Property

        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal Value As String)
                mySignatureValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept public and parameterless because XmlSerializer creates instances through it.
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' Strings are immutable, so assigning them shares nothing that can change. The two object
        ''' members go through their own Copy, so the result does not share them with this instance.
        ''' </summary>
        Public Function Copy() As CTbsCertificateInf

            Dim objNewInfo As New CTbsCertificateInf

            With objNewInfo
                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                .Validity = Me.Validity.Copy
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue
            End With
            Return objNewInfo
        End Function


        ''' <summary>
        ''' String members are compared with String.Equals, which is ordinal and case-sensitive:
        ''' "CN=A" against "cn=a" returns False. Checking stops at the first mismatch, in
        ''' declaration order. If objInfo is Nothing, the first read through the With block throws
        ''' NullReferenceException. If only the argument's string is Nothing, String.Equals simply
        ''' returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean

            With objInfo
                'Version
                If Me.Version.Equals(.Version) = False Then
                    Return False
                End If

                'SerialNumber
                If Me.SerialNumber.Equals(.SerialNumber) = False Then
                    Return False
                End If

                'Signature
                If Me.Signature.Equals(.Signature) = False Then
                    Return False
                End If

                'Issuer
                If Me.Issuer.Equals(.Issuer) = False Then
                    Return False
                End If

                'Validity
                If Me.Validity.Equals(.Validity) = False Then
                    ' Validity and, below, the public-key part are compared by their own Equals,
                    ' so what counts as equal there is decided in their classes.
                    Return False
                End If

                'Subject
                If Me.Subject.Equals(.Subject) = False Then
                    Return False
                End If

                'SubjectPublicKeyInfo
                If Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then
                    Return False
                End If

                'SignatureAlgorithm
                If Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then
                    Return False
                End If

                'SignatureValue
                If Me.SignatureValue.Equals(.SignatureValue) = False Then
                    Return False
                End If
            End With

            ' Reached only when all nine members matched.
            Return True

        End Function


    End Class

End Namespace
