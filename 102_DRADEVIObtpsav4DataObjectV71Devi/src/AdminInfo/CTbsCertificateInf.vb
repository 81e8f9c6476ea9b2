' Holds the fields of a certificate's signed part: seven strings plus two nested objects for the
' validity period and the subject public key, shaped for XML serialization. Copy and Equals walk
' the same nine properties in the same order. The strings are assigned or compared directly, and
' the two nested objects go through their own Copy and Equals. Every string starts as an empty
' string and both nested objects start as new instances, so a freshly constructed object can be
' copied and compared before any setter has been called.
Option Strict On

Imports Task.Serialization.Serializer

Namespace AdminInfo

    ''' <summary>
    ''' 証明書情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo")> Public Class CTbsCertificateInf

        'get/set
        Private myVersion As String = ""
        ''' <summary>
        ''' Gets or sets the Version.
        ''' </summary>
        ''' <value>The Version.</value>
        ''' <returns>The Version.</returns>
        ''' <remarks>
        ''' Total 1
        ''' </remarks>
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As String)
                Me.myVersion = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other string fields, it starts as an empty string rather than Nothing. Equals
        ''' calls String.Equals on this field directly and needs a non-Nothing receiver.
        ''' </summary>
        Private mySerialNumber As String = ""
        ''' <summary>
        ''' Gets or sets the SerialNumber.
        ''' </summary>
        ''' <value>The SerialNumber.</value>
        ''' <returns>The SerialNumber.</returns>
        ''' <remarks>
        ''' Total 1
        ''' </remarks>
        Public Property SerialNumber() As String
            Get
                Return Me.mySerialNumber
            End Get
            Set(ByVal value As String)
                Me.mySerialNumber = value
            End Set
        End Property

        Private mySignature As String = ""
        ''' <summary>
        ''' Gets or sets the Signature.
        ''' </summary>
        ''' <value>The Signature.</value>
        ''' <returns>The Signature.</returns>
        ''' <remarks>
        ''' Total 1
        ''' </remarks>
        Public Property Signature() As String
            Get
                Return Me.mySignature
            End Get
            Set(ByVal value As String)
                Me.mySignature = value
            End Set
        End Property

        Private myIssuer As String = ""
        ''' <summary>
        ''' Gets or sets the Issuer.
        ''' </summary>
        ''' <value>The Issuer.</value>
        ''' <returns>The Issuer.</returns>
        ''' <remarks>
        ''' Total 1
        ''' </remarks>
        Public Property Issuer() As String
            Get
                Return Me.myIssuer
            End Get
            Set(ByVal value As String)
                Me.myIssuer = value
            End Set
        End Property

        ''' <summary>
        ''' This is one of the two non-string members. Copy and Equals pass it to its own Copy and
        ''' Equals instead of treating it as a value, so replacing it with Nothing through the
        ''' setter makes both methods fail.
        ''' </summary>
        Private myValidity As New Certificate.CCertificateInfValidity
        ''' <remarks>
        ''' Total 1
        ''' </remarks>
        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return Me.myValidity
            End Get
            Set(ByVal value As Certificate.CCertificateInfValidity)
                Me.myValidity = value
            End Set
        End Property

        Private mySubject As String = ""
        ''' <summary>
        ''' Gets or sets the Subject.
        ''' </summary>
        ''' <value>The Subject.</value>
        ''' <returns>The Subject.</returns>
        ''' <remarks>
        ''' Total 1
        ''' </remarks>
        Public Property Subject() As String
            Get
                Return Me.mySubject
            End Get
            Set(ByVal value As String)
                Me.mySubject = value
            End Set
        End Property

        Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
        ''' <remarks>
        ''' Total 1
        ''' </remarks>
        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return Me.mySubjectPublicKeyInfo
            End Get
            Set(ByVal value As Certificate.CSubjectPublicKeyInfo)
                Me.mySubjectPublicKeyInfo = value
            End Set
        End Property

        Private mySignatureAlgorithm As String = ""
        ''' <summary>
        ''' Gets or sets the SignatureAlgorithm.
        ''' </summary>
        ''' <value>The SignatureAlgorithm.</value>
        ''' <returns>The SignatureAlgorithm.</returns>
        ''' <remarks>
        ''' Total 1
        ''' </remarks>
        Public Property SignatureAlgorithm() As String
            Get
                Return Me.mySignatureAlgorithm
            End Get
            Set(ByVal value As String)
                Me.mySignatureAlgorithm = value
            End Set
        End Property

        Private mySignatureValue As String = ""
        ''' <summary>
        ''' Gets or sets the SignatureValue.
        ''' </summary>
        ''' <value>The SignatureValue.</value>
        ''' <returns>The SignatureValue.</returns>
        ''' <remarks>
        ''' Total 1
        ''' </remarks>
        Public Property SignatureValue() As String
            Get
                Return Me.mySignatureValue
            End Get
            Set(ByVal value As String)
                Me.mySignatureValue = value
            End Set
        End Property


        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are immutable, so assigning them shares nothing that can change later. The two
        ''' nested objects are instead replaced by the result of their own Copy.
        ''' </summary>
        Public Function Copy() As CTbsCertificateInf
            Dim objInfo As New CTbsCertificateInf

            objInfo.Version = Me.Version
            objInfo.SerialNumber = Me.SerialNumber
            objInfo.Signature = Me.Signature
            objInfo.Issuer = Me.Issuer
            objInfo.Validity = Me.Validity.Copy()
            objInfo.Subject = Me.Subject
            objInfo.SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy()
            objInfo.SignatureAlgorithm = Me.SignatureAlgorithm
            objInfo.SignatureValue = Me.SignatureValue

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the nine properties in declaration order and returns False at the first
        ''' mismatch. Strings use String.Equals, which is ordinal and case-sensitive, so two objects
        ''' that differ only in the case of Issuer compare unequal. The argument is read without a
        ''' Nothing check, so a caller must pass an instance.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As CTbsCertificateInf) As Boolean
            Dim compareInfo As CTbsCertificateInf = objInfo


            ' The receiver is this object's own field. If the argument's field is Nothing, the
            ' check simply yields False.
            If Me.Version.Equals(compareInfo.Version) = False Then
                Return False
            End If
            If Me.SerialNumber.Equals(compareInfo.SerialNumber) = False Then
                Return False
            End If
            If Me.Signature.Equals(compareInfo.Signature) = False Then
                Return False
            End If
            If Me.Issuer.Equals(compareInfo.Issuer) = False Then
                Return False
            End If
            ' The nested comparison is delegated, so its rules live in the validity class rather
            ' than here.
            If Me.Validity.Equals(compareInfo.Validity) = False Then
                Return False
            End If
            If Me.Subject.Equals(compareInfo.Subject) = False Then
                Return False
            End If
            If Me.SubjectPublicKeyInfo.Equals(compareInfo.SubjectPublicKeyInfo) = False Then
                Return False
            End If
            If Me.SignatureAlgorithm.Equals(compareInfo.SignatureAlgorithm) = False Then
                Return False
            End If
            If Me.SignatureValue.Equals(compareInfo.SignatureValue) = False Then
                Return False
            End If


            compareInfo = Nothing
            ' Reached only when all nine checks have passed.
            Return True
        End Function

    End Class

End Namespace
