' Holds the S/MIME part of a device's network settings as strings, plus one nested
' verification-strength object. XmlSerializer reads and writes these through the public String
' properties. The five Is* Boolean properties are XmlIgnore views over the same fields, so code
' can flip a flag while the XML keeps the "On"/"Off" text. Copy builds an independent instance
' that also gets a fresh copy of the nested object. Equals compares every stored value, so a
' caller can copy a setting, edit the copy and compare it with the original to detect changes.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' XmlSerializer writes this class under the type name "Smime", whatever the class itself is
    ''' called.
    ''' </summary>
    <XmlType(TypeName:="Smime")> _
    Public Class CSmimeSetting
        ''' <summary>公開鍵設定(終端設定)</summary>
        Private myCondition As String
        ''' <summary>公開鍵設定/ S/MIME通信(全体設定)</summary>
        Private myEnable As String
        ''' <summary>(署名設定)</summary>
        Private mySignature As String
        ''' <summary>
        ''' Texts meant for Signature. The setter accepts any string and never checks it against
        ''' these, so they only matter to code that compares with them.
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

        ''' <summary>(署名時のハッシュアルゴリズム設定)</summary>
        Private mySignatureMethod As String
        ''' <summary>(暗号化設定)</summary>
        Private myEncryption As String
        ''' <summary>(暗号強度設定)</summary>
        Public Const Encryption_RC2_40 As String = "RC2_40"
        Public Const Encryption_RC2_64 As String = "RC2_64"
        Public Const Encryption_RC2_128 As String = "RC2_128"
        Public Const Encryption_DES As String = "DES"
        Public Const Encryption_3DES As String = "3DES"
        Public Const Encryption_AES_128 As String = "AES_128"
        Public Const Encryption_AES_192 As String = "AES_192"
        Public Const Encryption_AES_256 As String = "AES_256"
        ''' <summary>
        ''' Texts meant for SignatureMethod, with the encryption names above meant for Encryption.
        ''' Nothing in this class enforces them, and Equals uses ordinal String.Equals, so "Md5" and
        ''' "MD5" count as different settings.
        ''' </summary>
        Public Const SignatureMethod_MD5 As String = "Md5"
        Public Const SignatureMethod_Sha1 As String = "Sha1"
        Public Const SignatureMethod_Sha256 As String = "Sha256"
        ''' <summary>(信頼されていないメールの受信設定)</summary>
        Private myUntrustedMail As String
        ''' <summary>(公開鍵自動取得設定)</summary>
        Private myAutomaticObtain As String
        ''' <summary>(受信時詳細印刷設定)</summary>
        Private myPrintInfomation As String
        ''' <summary>(署名検証強度設定)</summary>
        Private myVerificationStrength As Parameter.CVerificationStrength

        ''' <summary>
        ''' Every switch starts "Off", with no signing, SHA-256 hashing, 3DES encryption and a new
        ''' verification-strength object. Because no field is Nothing, Copy and Equals work on a
        ''' fresh instance without null checks.
        ''' </summary>
        Sub New()
            myCondition = "Off"
            myEnable = "Off"
            mySignature = Signature_NotSign
            mySignatureMethod = SignatureMethod_Sha256
            myEncryption = Encryption_3DES
            myUntrustedMail = "Off"
            myAutomaticObtain = "Off"
            myPrintInfomation = "Off"
            myVerificationStrength = New Parameter.CVerificationStrength
        End Sub

        ''' <summary>
        ''' The strings are assigned directly because .NET strings are immutable.
        ''' VerificationStrength goes through its own Copy, so editing the clone never changes this
        ''' instance. This throws NullReferenceException if VerificationStrength was set to Nothing.
        ''' </summary>
        Public Function Copy() As CSmimeSetting
            Dim objAns As New CSmimeSetting
            With objAns
                .Condition = Condition
                .Enable = Enable
                .Signature = Signature
                .SignatureMethod = SignatureMethod
                .Encryption = Encryption
                .UntrustedMail = UntrustedMail
                .AutomaticObtain = AutomaticObtain
                .PrintInfomation = PrintInfomation
                .VerificationStrength = VerificationStrength.Copy
            End With
            Return objAns
        End Function

        ''' <summary>
        ''' This method overloads Equals rather than overriding it, so Object.Equals, GetHashCode
        ''' and default collection lookups still use reference identity. Only callers of this typed
        ''' overload get a value comparison. Each string is compared ordinally, and the first
        ''' mismatch returns False. objInfo and this instance's fields must not be Nothing, or a
        ''' NullReferenceException is thrown.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            With objInfo
                If Condition.Equals(.Condition) = False Then Return False
                If Enable.Equals(.Enable) = False Then Return False
                If Signature.Equals(.Signature) = False Then Return False
                If SignatureMethod.Equals(.SignatureMethod) = False Then Return False
                If Encryption.Equals(.Encryption) = False Then Return False
                If UntrustedMail.Equals(.UntrustedMail) = False Then Return False
                If AutomaticObtain.Equals(.AutomaticObtain) = False Then Return False
                If PrintInfomation.Equals(.PrintInfomation) = False Then Return False
                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
            End With
            Return True
        End Function

        Public Property Condition() As String
            Get
                Return myCondition
            End Get
            Set(ByVal Value As String)
                myCondition = Value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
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

        Public Property SignatureMethod() As String
            Get
                Return mySignatureMethod
            End Get
            Set(ByVal Value As String)
                mySignatureMethod = Value
            End Set
        End Property

        Public Property Encryption() As String
            Get
                Return myEncryption
            End Get
            Set(ByVal Value As String)
                myEncryption = Value
            End Set
        End Property

        Public Property UntrustedMail() As String
            Get
                Return myUntrustedMail
            End Get
            Set(ByVal Value As String)
                myUntrustedMail = Value
            End Set
        End Property

        Public Property AutomaticObtain() As String
            Get
                Return myAutomaticObtain
            End Get
            Set(ByVal Value As String)
                myAutomaticObtain = Value
            End Set
        End Property

        Public Property PrintInfomation() As String
            Get
                Return myPrintInfomation
            End Get
            Set(ByVal Value As String)
                myPrintInfomation = Value
            End Set
        End Property

        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                ' Only the exact text "Off" reads as False. "On", "" and any other text read as
                ' True, and so does Nothing, because VB's = treats Nothing as "". For example,
                ' Condition = "" gives IsCondition = True.
                If myCondition = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores only "On" or "Off", which normalizes the text. Two instances
                ' holding "On" and "1" both read True here, yet Equals returns False for them.
                If Value = True Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' IsEnable, IsUntrustedMail, IsAutomaticObtain and IsPrintInfomation all use the
                ' same mapping as IsCondition: only "Off" reads False, and the setter writes "On"
                ' or "Off".
                If myEnable = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean
            Get
                If myUntrustedMail = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myUntrustedMail = "On"
                Else
                    myUntrustedMail = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean
            Get
                If myAutomaticObtain = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myAutomaticObtain = "On"
                Else
                    myAutomaticObtain = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                If myPrintInfomation = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property
    End Class

End Namespace
