' Holds the fields of a certificate's to-be-signed part, together with its signature algorithm and
' signature value, as one XML-serializable object. Most members are plain strings, and two are
' nested objects: one for validity and one for subject public-key data. Copy builds a new instance
' field by field, assigning the strings and calling Copy on the two nested objects. Equals walks
' the same fields in declaration order and returns False at the first field that differs. Every
' member is a public read/write property over a private field, so XmlSerializer maps each one to
' an element.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminInfo.Certificate

Namespace AdminInfo

    ''' <summary>
    ''' TBS証明書オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

        ''' <summary>
        ''' The string fields start as an empty string, not Nothing, so that Equals can call
        ''' String.Equals on them straight away; a property later set to Nothing makes its
        ''' comparison line throw NullReferenceException.
        ''' </summary>
        Private myVersion As String = ""
        Private mySerialNumber As String = ""
        Private mySignature As String = ""
        Private myIssuer As String = ""
        ''' <summary>
        ''' The two object-valued fields are created up front because Copy and Equals call their
        ''' Copy and Equals with no Nothing check.
        ''' </summary>
        Private myValidity As New Certificate.CCertificateInfValidity
        Private mySubject As String = ""
        Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String = ""
        Private mySignatureValue As String = ""


        Public Property [Version]() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal value As String)
                mySignature = value
            End Set
        End Property
        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal value As String)
                myIssuer = value
            End Set
        End Property
        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal value As Certificate.CCertificateInfValidity)
                myValidity = value
            End Set
        End Property
        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal value As String)
                mySubject = value
            End Set
        End Property
        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal value As Certificate.CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = value
            End Set
        End Property
        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal value As String)
                mySignatureAlgorithm = value
            End Set
        End Property
        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal value As String)
                mySignatureValue = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'メンバ生成
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピー結果</returns>
        ''' <remarks>objectクラスのコピー</remarks>
        Public Function Copy() As CTbsCertificateInf
            'コピーの作成
            Dim objCopyTarget As CTbsCertificateInf = New CTbsCertificateInf()

            ' Strings are assigned directly, since .NET strings are immutable and later sets on
            ' either object cannot affect the other. Validity and SubjectPublicKeyInfo go through
            ' their own Copy, so how separate the new object is from this one depends on those
            ' methods.
            With objCopyTarget
                'メンバコピー

                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                .Validity = Me.Validity.Copy()
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy()
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue

            End With

            Return objCopyTarget

        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean

            ' Each string test is ordinal and case-sensitive, so an Issuer of "CN=a" and one of
            ' "CN=A" compare unequal; the two nested objects use their own Equals. objInfo is not
            ' checked for Nothing, so a Nothing argument fails on the first member read.
            With objInfo

                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Me.Signature.Equals(.Signature) Then Return False
                If Not Me.Issuer.Equals(.Issuer) Then Return False
                If Not Me.Validity.Equals(.Validity) Then Return False
                If Not Me.Subject.Equals(.Subject) Then Return False
                If Not Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return False
                If Not Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return False
                If Not Me.SignatureValue.Equals(.SignatureValue) Then Return False

            End With

            Return True

        End Function

    End Class

End Namespace
