' Holds S/MIME mail settings serialized under the XML type Smime. These are on/off switches, the
' signature mode, the hash function and the encryption algorithm, all as strings, plus a
' CVerificationStrength object. Each switch is stored as the text On or Off and mirrored by an
' Is-prefixed Boolean property. XmlIgnore keeps those Boolean properties out of the XML, so only
' the strings are serialized. The public constants give the strings the signature, hash and
' encryption fields are meant to hold. Copy builds a new instance field by field, and Equals
' compares every field, stopping at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="Smime")> _
    Public Class CSmimeSetting
        ''' <summary>
        ''' Defaults are every switch Off, Signature NotSign, SignatureMethod Sha1 and Encryption
        ''' 3DES. The initializers can use constants declared further down because those members are
        ''' Const.
        ''' </summary>
        Private myCondition As String = "Off"          'S/MIME 動作 Off/On
        Private myEnable As String = "Off"          'デジタル署名の有効／無効 Off/On
        Private mySignature As String = Signature_NotSign
        Private mySignatureMethod As String = SignatureMethod_Sha1
        Private myEncryption As String = Encryption_3DES          'メールの暗号化
        Private myUntrustedMail As String = "Off"          '次の認証をパスしていないメールを受信する On/Off
        Private myAutomaticObtain As String = "Off"          '相手から送られてきた電子証明書を自動取得する On/Off
        Private myPrintInfomation As String = "Off"          '次の書串結果テータスも印刷する On/Off

        ''' <summary>
        ''' Created at declaration so Copy and Equals can call into it without a null check.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength

        ''' <summary>
        ''' Values for Signature; the field starts as Signature_NotSign.
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"



        ''' <summary>
        ''' Values for Encryption; the field starts as Encryption_3DES.
        ''' </summary>
        Public Const Encryption_RC2_40 As String = "RC2_40"
        Public Const Encryption_RC2_64 As String = "RC2_64"
        Public Const Encryption_RC2_128 As String = "RC2_128"
        Public Const Encryption_DES As String = "DES"
        Public Const Encryption_3DES As String = "3DES"
        Public Const Encryption_AES_128 As String = "AES_128"
        Public Const Encryption_AES_192 As String = "AES_192"
        Public Const Encryption_AES_256 As String = "AES_256"


        ''' <summary>
        ''' [Md5|Sha1]ハッシュ関数を持ちます
        ''' </summary>
        Public Const SignatureMethod_MD5 As String = "Md5"
        ''' <summary>
        ''' [Md5|Sha1]ハッシュ関数を持ちます
        ''' </summary>
        Public Const SignatureMethod_Sha1 As String = "Sha1"
        ''' <summary>
        ''' [Md5|Sh256|Sha1]ハッシュ関数を持ちます
        ''' </summary>
        Public Const SignatureMethod_Sha256 As String = "Sha256"

        ''' <summary>
        ''' Raw On/Off text behind IsCondition; the setter stores any string without checking it.
        ''' </summary>
        Public Property Condition() As String
            Get
                Return Me.myCondition
            End Get
            Set(ByVal Value As String)
                Me.myCondition = Value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Signature() As String
            Get
                Return Me.mySignature
            End Get
            Set(ByVal Value As String)
                Me.mySignature = Value
            End Set
        End Property

        ''' <summary>
        ''' SMIME設定
        ''' </summary>
        Public Property SignatureMethod() As String
            Get
                Return Me.mySignatureMethod
            End Get
            Set(ByVal Value As String)
                Me.mySignatureMethod = Value
            End Set
        End Property

        Public Property Encryption() As String
            Get
                Return Me.myEncryption
            End Get
            Set(ByVal Value As String)
                Me.myEncryption = Value
            End Set
        End Property


        Public Property UntrustedMail() As String
            Get
                Return Me.myUntrustedMail
            End Get
            Set(ByVal Value As String)
                Me.myUntrustedMail = Value
            End Set
        End Property

        Public Property AutomaticObtain() As String
            Get
                Return Me.myAutomaticObtain
            End Get
            Set(ByVal Value As String)
                Me.myAutomaticObtain = Value
            End Set
        End Property
        Public Property PrintInfomation() As String
            Get
                Return Me.myPrintInfomation
            End Get
            Set(ByVal Value As String)
                Me.myPrintInfomation = Value
            End Set
        End Property

        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                Me.myVerificationStrength = Value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' String fields are assigned directly, which is enough because strings are immutable.
        ''' VerificationStrength is assigned the result of its own Copy rather than the reference.
        ''' </summary>
        Public Function Copy() As CSmimeSetting
            Dim ret As New CSmimeSetting

            With ret
                .Condition = Me.Condition
                .Enable = Me.Enable
                .Signature = Me.Signature
                .SignatureMethod = Me.SignatureMethod
                .Encryption = Me.Encryption
                .UntrustedMail = Me.UntrustedMail
                .AutomaticObtain = Me.AutomaticObtain
                .PrintInfomation = Me.PrintInfomation
                .VerificationStrength = Me.VerificationStrength.Copy()
            End With
            Return ret
        End Function

        Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean

            With objInfo
                ' Comparisons are ordinal and case-sensitive, so On and ON differ even though
                ' IsCondition reads both as True. A Nothing field on this instance raises
                ' NullReferenceException.
                If Not Me.Condition.Equals(.Condition) Then Return False
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Signature.Equals(.Signature) Then Return False
                If Not Me.SignatureMethod.Equals(.SignatureMethod) Then Return False
                If Not Me.Encryption.Equals(.Encryption) Then Return False
                If Not Me.UntrustedMail.Equals(.UntrustedMail) Then Return False
                If Not Me.AutomaticObtain.Equals(.AutomaticObtain) Then Return False
                If Not Me.PrintInfomation.Equals(.PrintInfomation) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                ' Every value except exact Off counts as True, so an empty string or 1 reads as
                ' True just like On. This is the reverse of CSingleSignOnDomain.IsEnable, where
                ' only On is True.
                If myCondition = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only On or Off, so any other text stored earlier is replaced by one of
                ' the two.
                If Value = True Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rule as IsCondition: anything but Off reads as True, including an empty
                ' string.
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores On or Off only, matching the text the getter tests.
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnore()> _
           Public Property IsUntrustedMail() As Boolean
            Get
                ' Same Off-only test as the other switches; a value such as 1 reads as True.
                If myUntrustedMail = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myUntrustedMail = "On"
                Else
                    myUntrustedMail = "Off"
                End If
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsAutomaticObtain() As Boolean
            Get
                ' Same Off-only test; an empty string here reads as True.
                If myAutomaticObtain = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myAutomaticObtain = "On"
                Else
                    myAutomaticObtain = "Off"
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
           Public Property IsPrintInfomation() As Boolean
            Get
                ' Same Off-only test as the other switches.
                If myPrintInfomation = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores On or Off only, like the other Boolean setters in this class.
                If Value = True Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property

    End Class
End Namespace
