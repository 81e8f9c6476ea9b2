' Models certificate details as nine members: seven strings plus two nested objects, one for the
' validity period and one for public-key data. The strings are kept as text and never parsed. Copy
' builds a new instance member by member, and Equals compares the same nine members in the same
' order. A member added here must therefore be added to the constructor, Copy and Equals together,
' or it will not be covered.
Option Strict On

Namespace AdminInfo

    ''' <summary>
    ''' tbsCertificate情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

#Region " Private Member "

        ''' <summary>証明書の形式</summary>
        Private myVersion As String

        ''' <summary>シリアル番号</summary>
        Private mySerialNumber As String

        ''' <summary>署名</summary>
        Private mySignature As String

        ''' <summary>発行者</summary>
        Private myIssuer As String

        ''' <summary>有効期間</summary>
        Private myValidity As DataObjectV74.Device.AdminInfo.Certificate.CCertificateInfValidity

        ''' <summary>証明書の所持者</summary>
        Private mySubject As String

        ''' <summary>公開鍵</summary>
        Private mySubjectPublicKeyInfo As DataObjectV74.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo

        ''' <summary>署名アルゴリズム</summary>
        Private mySignatureAlgorithm As String

        ''' <summary>署名</summary>
        Private mySignatureValue As String

#End Region

#Region " Property "

        ''' <summary>証明書の形式</summary>
        Public Property Version() As String
            Get
                Return (myVersion)
            End Get
            Set(ByVal Value As String)
                myVersion = CStr(Value)
            End Set
        End Property


        ''' <summary>シリアル番号</summary>
        Public Property SerialNumber() As String
            Get
                Return (mySerialNumber)
            End Get
            Set(ByVal Value As String)
                mySerialNumber = CStr(Value)
            End Set
        End Property

        ''' <summary>署名</summary>
        Public Property Signature() As String
            Get
                ' This is a separate member from SignatureValue, even though both carry the same
                ' description. Copy and Equals handle the two independently.
                Return (mySignature)
            End Get
            Set(ByVal Value As String)
                mySignature = CStr(Value)
            End Set
        End Property

        ''' <summary>発行者</summary>
        Public Property Issuer() As String
            Get
                Return (myIssuer)
            End Get
            Set(ByVal Value As String)
                myIssuer = CStr(Value)
            End Set
        End Property

        ''' <summary>有効期間</summary>
        Public Property Validity() As DataObjectV74.Device.AdminInfo.Certificate.CCertificateInfValidity
            Get
                ' Returns the held object itself, not a copy. A caller that changes its notBefore
                ' or notAfter changes this instance; use Copy for an independent snapshot.
                Return (myValidity)
            End Get
            Set(ByVal Value As DataObjectV74.Device.AdminInfo.Certificate.CCertificateInfValidity)
                ' Stores the given reference without copying it. Passing Nothing makes Copy and
                ' Equals raise NullReferenceException on this member.
                myValidity = Value
            End Set
        End Property

        ''' <summary>証明書の所持者</summary>
        Public Property Subject() As String
            Get
                Return (mySubject)
            End Get
            Set(ByVal Value As String)
                mySubject = CStr(Value)
            End Set
        End Property

        ''' <summary>公開鍵</summary>
        Public Property SubjectPublicKeyInfo() As DataObjectV74.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo
            Get
                ' Returns the held object itself, so edits through it change this instance.
                Return (mySubjectPublicKeyInfo)
            End Get
            Set(ByVal Value As DataObjectV74.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = Value
            End Set
        End Property

        ''' <summary>署名アルゴリズム</summary>
        Public Property SignatureAlgorithm() As String
            Get
                Return (mySignatureAlgorithm)
            End Get
            Set(ByVal Value As String)
                mySignatureAlgorithm = CStr(Value)
            End Set
        End Property

        ''' <summary>署名</summary>
        Public Property SignatureValue() As String
            Get
                Return (mySignatureValue)
            End Get
            Set(ByVal Value As String)
                mySignatureValue = CStr(Value)
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

            ' Every string starts empty and both nested objects are created, and their
            ' constructors also set empty strings. A freshly built or deserialized instance can
            ' therefore go through Copy and Equals without a NullReferenceException.
            myVersion = ""
            mySerialNumber = ""
            mySignature = ""
            myIssuer = ""
            myValidity = New DataObjectV74.Device.AdminInfo.Certificate.CCertificateInfValidity()
            mySubject = ""
            mySubjectPublicKeyInfo = New DataObjectV74.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo()
            mySignatureAlgorithm = ""
            mySignatureValue = ""

        End Sub

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CTbsCertificateInf

            ' Strings are assigned directly because .NET strings are immutable, so sharing them
            ' cannot leak changes. Validity and SubjectPublicKeyInfo go through their own Copy,
            ' which builds new objects with the same string members, so the copy shares no mutable
            ' object with this one.
            Dim obj As New CTbsCertificateInf
            With obj

                .Version = Version                                       ' 証明書の形式
                .SerialNumber = SerialNumber                             ' シリアル番号
                .Signature = Signature                                   ' 署名
                .Issuer = Issuer                                         ' 発行者
                .Validity = Validity.Copy                                ' 有効期間
                .Subject = Subject                                       ' 証明書の所持者
                .SubjectPublicKeyInfo = SubjectPublicKeyInfo.Copy        ' 公開鍵
                .SignatureAlgorithm = SignatureAlgorithm                 ' 署名アルゴリズム
                .SignatureValue = SignatureValue                         ' 署名

            End With

            ' Changing any member on either this instance or the returned one is not seen by the
            ' other.
            Return (obj)

        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean

            ' String members use String.Equals, an ordinal, case-sensitive comparison, so an
            ' Issuer of "CN=A" against "cn=a" returns False. Members are checked in declaration
            ' order, and the first difference returns False at once. A Nothing objInfo, or a
            ' Nothing member on this side, raises NullReferenceException.
            With objInfo

                '-- version -------------------------------------------------------
                If Not (Me.Version.Equals(.Version)) Then Return False
                '-- serialNumber --------------------------------------------------
                If Not (Me.SerialNumber.Equals(.SerialNumber)) Then Return False
                '-- signature -----------------------------------------------------
                If Not (Me.Signature.Equals(.Signature)) Then Return False
                '-- issuer --------------------------------------------------------
                If Not (Me.Issuer.Equals(.Issuer)) Then Return False
                '-- validity ------------------------------------------------------
                If Not (Me.Validity.Equals(.Validity)) Then Return False
                '-- subject ------------------------------------------------------
                If Not (Me.Subject.Equals(.Subject)) Then Return False
                '-- subjectPublicKeyInfo -----------------------------------------
                If Not (Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo)) Then Return False
                '-- signatureAlgorithm -------------------------------------------
                If Not (Me.SignatureAlgorithm.Equals(.SignatureAlgorithm)) Then Return False
                '-- signatureValue -----------------------------------------------
                If Not (Me.SignatureValue.Equals(.SignatureValue)) Then Return False

            End With

            ' Reached only when all nine members matched.
            Return True
        End Function

    End Class

End Namespace
