' Carries the fields of a certificate's signed portion as XML-serializable values: seven plain
' strings plus a validity object and a public-key-info object. Copy assigns the strings directly,
' which is enough because .NET strings are immutable, and hands the two nested objects to their
' own Copy. Equals walks the same nine members in declaration order and returns False at the first
' difference. Every string field starts as an empty string and both nested objects start as new
' instances, so a freshly constructed object can be copied and compared without null checks.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminInfo.Certificate

Namespace AdminInfo
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo")> _
    Public Class CTbsCertificateInf
        ''' <summary>
        ''' versionを設定/取得します。
        ''' </summary>
        Public Property Version() As String
            Get
                Return (myVersion)
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to an empty string, like every string field here. Equals calls
        ''' Me.Version.Equals, so setting this or any other string property to Nothing makes Equals
        ''' on this object throw.
        ''' </summary>
        Private myVersion As String = ""
        ''' <summary>
        ''' serialNumberを設定/取得します。
        ''' </summary>
        Public Property SerialNumber() As String
            Get
                Return (mySerialNumber)
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property
        Private mySerialNumber As String = ""
        ''' <summary>
        ''' Signatureを設定/取得します。
        ''' </summary>
        Public Property Signature() As String
            Get
                Return (mySignature)
            End Get
            Set(ByVal value As String)
                mySignature = value
            End Set
        End Property
        Private mySignature As String = ""
        ''' <summary>
        ''' Issuerを設定/取得します。
        ''' </summary>
        Public Property Issuer() As String
            Get
                Return (myIssuer)
            End Get
            Set(ByVal value As String)
                myIssuer = value
            End Set
        End Property
        Private myIssuer As String = ""
        ''' <summary>
        ''' Validityを設定/取得します。
        ''' </summary>
        Public Property Validity() As CCertificateInfValidity
            Get
                Return (myValidity)
            End Get
            Set(ByVal value As CCertificateInfValidity)
                myValidity = value
            End Set
        End Property
        ''' <summary>
        ''' Created up front so that Copy can call Validity.Copy and Equals can call Validity.Equals
        ''' on a new object.
        ''' </summary>
        Private myValidity As New CCertificateInfValidity
        ''' <summary>
        ''' Subjectを設定/取得します。
        ''' </summary>
        Public Property Subject() As String
            Get
                Return (mySubject)
            End Get
            Set(ByVal value As String)
                mySubject = value
            End Set
        End Property
        Private mySubject As String = ""
        ''' <summary>
        ''' SubjectPublicKeyInfoを設定/取得します。
        ''' </summary>
        Public Property SubjectPublicKeyInfo() As CSubjectPublicKeyInfo
            Get
                Return (mySubjectPublicKeyInfo)
            End Get
            Set(ByVal value As CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = value
            End Set
        End Property
        ''' <summary>
        ''' Created up front for the same reason as Validity, because Copy and Equals both call into
        ''' it.
        ''' </summary>
        Private mySubjectPublicKeyInfo As New CSubjectPublicKeyInfo
        ''' <summary>
        ''' SignatureAlgorithmを設定/取得します。
        ''' </summary>
        Public Property SignatureAlgorithm() As String
            Get
                Return (mySignatureAlgorithm)
            End Get
            Set(ByVal value As String)
                mySignatureAlgorithm = value
            End Set
        End Property
        Private mySignatureAlgorithm As String = ""
        ''' <summary>
        ''' SignatureValueを設定/取得します。
        ''' </summary>
        Public Property SignatureValue() As String
            Get
                Return (mySignatureValue)
            End Get
            Set(ByVal value As String)
                mySignatureValue = value
            End Set
        End Property
        ''' <summary>
        ''' Last of the seven strings; like the others it is assigned as-is by Copy and compared
        ''' ordinally by Equals.
        ''' </summary>
        Private mySignatureValue As String = ""

        ''' <summary>
        ''' コピーオブジェクトを返す
        ''' </summary>
        Public Function Copy() As CTbsCertificateInf
            Dim _CTbsCertificateInf As New CTbsCertificateInf
            With _CTbsCertificateInf
                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                ' Only Validity and SubjectPublicKeyInfo go through a Copy call; the remaining
                ' members are strings and are assigned directly.
                .Validity = Me.Validity.Copy
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue
            End With
            Return (_CTbsCertificateInf)
        End Function

        ''' <summary>
        ''' 等価判断
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            ' A Nothing argument is not guarded against and throws on the first member access.
            With objInfo
                ' String.Equals(String) is ordinal and case-sensitive, so "V3" and "v3" differ. A
                ' Nothing field on the argument side only yields False, but a Nothing field on
                ' this side throws.
                If Me.Version.Equals(.Version) = False Then
                    Return (False)
                End If

                If Me.SerialNumber.Equals(.SerialNumber) = False Then
                    Return (False)
                End If

                If Me.Signature.Equals(.Signature) = False Then
                    Return (False)
                End If

                If Me.Issuer.Equals(.Issuer) = False Then
                    Return (False)
                End If

                ' The nested objects are compared with their own Equals, using whatever rules
                ' those classes apply.
                If Me.Validity.Equals(.Validity) = False Then
                    Return (False)
                End If

                If Me.Subject.Equals(.Subject) = False Then
                    Return (False)
                End If

                If Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then
                    Return (False)
                End If

                If Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then
                    Return (False)
                End If

                If Me.SignatureValue.Equals(.SignatureValue) = False Then
                    Return (False)
                End If
            End With
            ' Reached only when all nine members matched.
            Return (True)
        End Function

    End Class
End Namespace
