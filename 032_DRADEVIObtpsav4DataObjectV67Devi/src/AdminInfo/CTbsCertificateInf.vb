' Holds the fields of a certificate body as text, plus a CCertificateInfValidity and a
' CSubjectPublicKeyInfo object, in a shape XmlSerializer reads and writes under the
' DataObjectV67.Device.AdminInfo namespace. The constructor sets every string to an empty string
' and creates both nested objects. As a result, XML that lacks an element leaves that member empty
' rather than Nothing. Copy and Equals visit the nine members in declaration order. Strings are
' assigned and compared directly, while the two nested objects go through their own Copy and
' Equals.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Certificate
Namespace AdminInfo
    ''' <summary>
    ''' クラス　: CTbsCertificateInf
    ''' </summary>
    ''' <remarks>
    '''内部にCCertificateInfValidity、CSubjectPublicKeyInfo を保持しています。（Security情報用）
    ''' </remarks>
    <XmlType(Namespace:="DataObjectV67.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

        ''' <summary>
        ''' All seven string members hold their values as plain text, and nothing here parses or
        ''' checks their format, so the setters accept any string, including an empty one.
        ''' </summary>
        Private myVersion As String
        Private mySerialNumber As String
        Private mySignature As String
        Private myIssuer As String
        ''' <summary>
        ''' Validity and SubjectPublicKeyInfo are the only members that need a nested Copy and
        ''' Equals; the rest are strings.
        ''' </summary>
        Private myValidity As CCertificateInfValidity
        Private mySubject As String
        Private mySubjectPublicKeyInfo As CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String
        Private mySignatureValue As String
        ''' <summary>
        ''' メンバ変数　: Version 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Version() As String
            Get
                Return (Me.myVersion)
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: SerialNumber 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SerialNumber() As String
            Get
                Return (Me.mySerialNumber)
            End Get
            Set(ByVal Value As String)
                Me.mySerialNumber = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: Signature 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Signature() As String
            Get
                Return (Me.mySignature)
            End Get
            Set(ByVal Value As String)
                Me.mySignature = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: Issuer 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Issuer() As String
            Get
                Return (Me.myIssuer)
            End Get
            Set(ByVal Value As String)
                Me.myIssuer = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: Validity 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Validity() As CCertificateInfValidity
            Get
                Return (Me.myValidity)
            End Get
            Set(ByVal Value As CCertificateInfValidity)
                Me.myValidity = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: Subject 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Subject() As String
            Get
                Return (Me.mySubject)
            End Get
            Set(ByVal Value As String)
                Me.mySubject = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: SubjectPublicKeyInfo 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SubjectPublicKeyInfo() As CSubjectPublicKeyInfo
            Get
                Return (Me.mySubjectPublicKeyInfo)
            End Get
            Set(ByVal Value As CSubjectPublicKeyInfo)
                Me.mySubjectPublicKeyInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: SignatureAlgorithm 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SignatureAlgorithm() As String
            Get
                Return (Me.mySignatureAlgorithm)
            End Get
            Set(ByVal Value As String)
                Me.mySignatureAlgorithm = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: SignatureValue 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SignatureValue() As String
            Get
                Return (Me.mySignatureValue)
            End Get
            Set(ByVal Value As String)
                Me.mySignatureValue = Value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'メンバ用インスタンス生成
            myVersion = ""
            mySerialNumber = ""
            mySignature = ""
            myIssuer = ""
            ' Creating the nested objects here lets Copy and Equals call their methods without a
            ' null test, as long as no caller has set them to Nothing through the setters.
            myValidity = New CCertificateInfValidity
            mySubject = ""
            mySubjectPublicKeyInfo = New CSubjectPublicKeyInfo
            mySignatureAlgorithm = ""
            mySignatureValue = ""
        End Sub

        ''' <summary>
        ''' メソッド　: Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CTbsCertificateInf
            ' Assigning the strings is enough because a String cannot be changed in place. Only
            ' Validity and SubjectPublicKeyInfo go through their own Copy, so that the copy's
            ' nested members are whatever those methods return rather than this instance's
            ' objects.
            Dim theCopy As New CTbsCertificateInf()
            With theCopy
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
            Return (theCopy)

        End Function
        ''' <summary>
        ''' メソッド　: Equals
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>
        ''' 　すべてのメンバ項目について、自分が保持する内容と比較します。
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            ' String members are compared with String.Equals, which is ordinal and case-sensitive,
            ' so values that differ only in letter case count as different. objInfo must not be
            ' Nothing. A Nothing string on this side throws NullReferenceException, while a
            ' Nothing string on objInfo's side simply makes that check return False.
            With objInfo
                'Version 
                If Not Version.Equals(.Version) Then Return (False)
                'SerialNumber 
                If Not Me.SerialNumber.Equals(.SerialNumber) Then Return (False)
                'Signature 
                If Not Signature.Equals(.Signature) Then Return (False)
                'Issuer 
                If Not Me.Issuer.Equals(.Issuer) Then Return (False)
                'Validity 
                If Not Me.Validity.Equals(.Validity) Then Return (False)
                'Subject 
                If Not Me.Subject.Equals(.Subject) Then Return (False)
                'SubjectPublicKeyInfo 
                If Not Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return (False)
                'SignatureAlgorithm 
                If Not Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return (False)
                'SignatureValue 
                If Not Me.SignatureValue.Equals(.SignatureValue) Then Return (False)
            End With
            ' Reached only after all nine checks above pass; any mismatch has already returned
            ' False.
            Return (True)
        End Function
    End Class
End Namespace
