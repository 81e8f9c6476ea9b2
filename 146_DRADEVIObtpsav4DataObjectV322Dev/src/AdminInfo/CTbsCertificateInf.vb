' Carries the fields of an electronic certificate as a serializable data object: seven strings
' plus nested validity-period and public-key objects, each behind a plain get/set property. Copy
' builds a new object by assigning the strings and calling Copy on the two nested objects. Equals
' compares the same nine values one by one. Both methods rely on the defaults set at construction:
' every string starts as empty text and both nested objects are created by their field
' initializers. A nested object set to Nothing makes Copy throw, and any property of this instance
' set to Nothing makes Equals throw.
Imports System.Xml.Serialization

Namespace AdminInfo
    ''' <summary>
    ''' The XmlType namespace places this type in DataObjectV322.Device.AdminInfo when the
    ''' XmlSerializer writes or reads it. The public parameterless constructor below is what the
    ''' serializer uses to create instances.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

#Region "Property"
        ''' <summary>電子証明書バージョン</summary>
        Private myVersion As String = ""
        ''' <summary>電子証明書バージョン</summary>
        Public Property Version() As String
            Get
                Return (Me.myVersion)
            End Get
            Set(ByVal value As String)
                Me.myVersion = value
            End Set
        End Property

        ''' <summary>電子証明書シリアルナンバー</summary>
        Private mySerialNumber As String = ""
        ''' <summary>電子証明書シリアルナンバー</summary>
        Public Property SerialNumber() As String
            Get
                Return (Me.mySerialNumber)
            End Get
            Set(ByVal value As String)
                Me.mySerialNumber = value
            End Set
        End Property

        ''' <summary>署名アルゴリズム</summary>
        Private mySignature As String = ""
        ''' <summary>署名アルゴリズム</summary>
        Public Property Signature() As String
            Get
                Return (Me.mySignature)
            End Get
            Set(ByVal value As String)
                Me.mySignature = value
            End Set
        End Property

        ''' <summary>証明書発行機関</summary>
        Private myIssuer As String = ""
        ''' <summary>証明書発行機関</summary>
        Public Property Issuer() As String
            Get
                Return (Me.myIssuer)
            End Get
            Set(ByVal value As String)
                Me.myIssuer = value
            End Set
        End Property

        ''' <summary>電子証明書有効期間</summary>
        Private myValidity As New Certificate.CCertificateInfValidity
        ''' <summary>電子証明書有効期間</summary>
        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return (Me.myValidity)
            End Get
            Set(ByVal value As Certificate.CCertificateInfValidity)
                ' The setter stores the given reference. The caller and this object then share one
                ' validity instance until Copy is used.
                Me.myValidity = value
            End Set
        End Property

        ''' <summary>電子証明書の所有者名</summary>
        Private mySubject As String = ""
        ''' <summary>電子証明書の所有者名</summary>
        Public Property Subject() As String
            Get
                Return (Me.mySubject)
            End Get
            Set(ByVal value As String)
                Me.mySubject = value
            End Set
        End Property

        ''' <summary>公開鍵情報</summary>
        Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
        ''' <summary>公開鍵情報</summary>
        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return (Me.mySubjectPublicKeyInfo)
            End Get
            Set(ByVal value As Certificate.CSubjectPublicKeyInfo)
                ' As with Validity, the reference is stored as given, so outside changes to that
                ' instance are seen through this property.
                Me.mySubjectPublicKeyInfo = value
            End Set
        End Property

        ''' <summary>署名アルゴリズム</summary>
        Private mySignatureAlgorithm As String = ""
        ''' <summary>署名アルゴリズム</summary>
        Public Property SignatureAlgorithm() As String
            Get
                Return (Me.mySignatureAlgorithm)
            End Get
            Set(ByVal value As String)
                Me.mySignatureAlgorithm = value
            End Set
        End Property

        ''' <summary>署名値</summary>
        Private mySignatureValue As String = ""
        ''' <summary>署名値</summary>
        Public Property SignatureValue() As String
            Get
                Return (Me.mySignatureValue)
            End Get
            Set(ByVal value As String)
                Me.mySignatureValue = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>処理を行わない</summary>
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCTbsCertificateInfオブジェクト</returns>
        Public Function Copy() As CTbsCertificateInf
            ' obj ends up holding the new instance. Clearing temp afterwards only drops the local
            ' reference and does not affect what is returned.
            Dim obj As CTbsCertificateInf
            Dim temp As New CTbsCertificateInf

            With temp
                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                ' Validity and SubjectPublicKeyInfo go through their own Copy methods instead of
                ' being assigned by reference. The strings need no copying because .NET strings
                ' are immutable.
                .Validity = Me.Validity.Copy
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue
            End With

            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCTbsCertificateInfオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            ' Shadows hides Object.Equals only when the call is typed as CTbsCertificateInf. Calls
            ' through Object, and lookups done by collections such as ArrayList, still use
            ' reference equality. objInfo must not be Nothing, since With dereferences it for
            ' every check.
            With objInfo
                ' String.Equals is ordinal and case-sensitive. A Nothing argument returns False,
                ' while a Nothing value on this side throws. The checks return at the first
                ' differing field, in declaration order.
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
                ' The nested comparisons call whichever Equals the nested types expose for an
                ' argument of their own type.
                If Me.Validity.Equals(.Validity) = False Then
                    Return (False)
                End If
                If Me.Subject.Equals(.Subject) = False Then
                    Return (False)
                End If
                If Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then
                    Return (False)
                End If
                ' Signature and SignatureAlgorithm are separate fields and are compared
                ' independently, so two objects match only if both agree.
                If Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then
                    Return (False)
                End If
                If Me.SignatureValue.Equals(.SignatureValue) = False Then
                    Return (False)
                End If
            End With

            ' Reached only when all nine values matched.
            Return (True)
        End Function
#End Region

    End Class
End Namespace
