' Holds mail encryption data in two XML-serializable classes. CSMime is one certificate entry as
' four text fields, and CSmimeSetting holds the feature's switches, algorithm choices and a nested
' CVerificationStrength. Both follow the same pattern: a constructor fills every field so Copy and
' Equals do not start from Nothing, Copy builds a new instance field by field, and Equals stops at
' the first differing member. CSmimeSetting stores each switch as "On"/"Off" text with XmlIgnore
' Boolean views over the same fields, so only the text form reaches XML.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>メール暗号化オブジェクト</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Network")> _
    Public Class CSMime
        ''' <summary>アドレス種別</summary>
        Private myAddressType As String

        ''' <summary>アドレス番号</summary>
        Private myAddressNo As String

        ''' <summary>証明書サイズ</summary>
        Private myCertSize As String

        ''' <summary>証明書データ</summary>
        Private myCertData As String

        ''' <summary>
        ''' The properties are plain pass-throughs; their empty starting values are set by the
        ''' constructor, not by field initialisers.
        ''' </summary>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property
        ''' <summary>
        ''' CertSize is kept as text and is not checked against the length of CertData here.
        ''' </summary>
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property
        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal Value As String)
                myCertData = Value
            End Set
        End Property


        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Filling each field with String.Empty lets Equals call String.Equals on a fresh
            ' instance. A setter given Nothing would make Equals on that instance raise
            ' NullReferenceException.
            myAddressType = String.Empty
            myAddressNo = String.Empty
            myCertSize = String.Empty
            myCertData = String.Empty

        End Sub

        ''' <summary>コピー機能</summary>
        Public Function Copy() As CSMime
            Dim ReturnInfo As New CSMime
            With ReturnInfo
                ' All four members are strings, so assigning them shares immutable values and
                ' leaves the copy independent.
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
            End With
            Return ReturnInfo
        End Function

        ''' <summary>等価判定機能</summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>[True]：等価である [False]：等価でない</returns>
        Public Function Equals(ByVal objInfo As CSMime) As Boolean

            With objInfo

                ' Compares ordinally in declaration order, so certificate data that differs only
                ' in letter case counts as different. A Nothing argument raises
                ' NullReferenceException through the With block.
                If Not Me.AddressType.Equals(.AddressType) Then Return False
                If Not Me.AddressNo.Equals(.AddressNo) Then Return False
                If Not Me.CertSize.Equals(.CertSize) Then Return False
                If Not Me.CertData.Equals(.CertData) Then Return False
            End With

            Return True

        End Function
    End Class
End Namespace


Namespace AdminSetting.Network
    ''' <summary>メール暗号化の情報を取得します。</summary>
    <System.Xml.Serialization.XmlType("Smime")> _
    Public Class CSmimeSetting

        ''' <summary>Condition</summary>
        Private myCondition As String

        ''' <summary>有効無効設定</summary>
        Private myEnable As String

        ''' <summary>SignatureUse </summary>
        Private mySignature As String

        ''' <summary>EncryptionUse </summary>
        Private myEncryption As String

        ''' <summary>UntrustedMail</summary>
        Private myUntrustedMail As String

        ''' <summary>AutomaticObtain</summary>
        Private myAutomaticObtain As String

        ''' <summary>PrintInfomation</summary>
        Private myPrintInfomation As String

        ''' <summary>VerificationStrength</summary>
        Private myVerificationStrength As CVerificationStrength

        ''' <summary>
        ''' Accepted texts for Signature; the constructor starts it at NotSign.
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"
        ''' <summary>
        ''' Accepted texts for Encryption, covering RC2 key lengths, DES, 3DES and AES key sizes;
        ''' the default is 3DES.
        ''' </summary>
        Public Const Encryption_RC2_40 As String = "RC2_40"
        Public Const Encryption_RC2_64 As String = "RC2_64"
        Public Const Encryption_RC2_128 As String = "RC2_128"
        Public Const Encryption_DES As String = "DES"
        Public Const Encryption_3DES As String = "3DES"
        Public Const Encryption_AES_128 As String = "AES_128"
        Public Const Encryption_AES_192 As String = "AES_192"
        Public Const Encryption_AES_256 As String = "AES_256"

        ''' <summary>SignatureMethod</summary>
        Private mySignatureMethod As String
        ''' <summary>
        ''' Accepted texts for SignatureMethod; the default is Sha256. The mixed case, such as
        ''' "Md5", must match exactly because Equals compares ordinally.
        ''' </summary>
        Public Const SignatureMethod_MD5 As String = "Md5"    'SignatureMethod_MD5
        Public Const SignatureMethod_Sha1 As String = "Sha1"    'SignatureMethod_Sha1
        Public Const SignatureMethod_Sha256 As String = "Sha256"    'SignatureMethod_Sha256

        ''' <summary>
        ''' Condition, Enable, UntrustedMail, AutomaticObtain and PrintInfomation hold "On" or
        ''' "Off", and the Is properties further down convert them to Boolean.
        ''' </summary>
        Public Property Condition() As String
            Get
                Return myCondition
            End Get
            Set(ByVal Value As String)
                myCondition = Value
            End Set
        End Property


        ''' <summary>SMIME有効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get

            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Nothing here restricts Signature to the constants above; any string is stored as given.
        ''' </summary>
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

        ''' <summary>
        ''' Like Signature, this stores any text without checking it against the Encryption
        ''' constants.
        ''' </summary>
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
        ''' <summary>
        ''' Setting Nothing here would make Copy and Equals raise NullReferenceException, because
        ''' both call into this object without a check.
        ''' </summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>コンストラクタ。</summary>
        Public Sub New()
            ' Every switch starts at "Off", so a fresh instance reads False through each Boolean
            ' view. It also compares equal to any other fresh instance whenever
            ' CVerificationStrength.Equals agrees.
            myCondition = "Off"
            myEnable = "Off"
            mySignature = Signature_NotSign
            mySignatureMethod = SignatureMethod_Sha256
            myEncryption = Encryption_3DES
            myUntrustedMail = "Off"
            myAutomaticObtain = "Off"
            myPrintInfomation = "Off"
            ' A new CVerificationStrength is created here so Copy and Equals can call into it on
            ' any freshly built instance.
            myVerificationStrength = New CVerificationStrength
        End Sub

        ''' <summary>値のコピーを行います。</summary>
        Public Function Copy() As CSmimeSetting

            Dim ReturnInfo As New CSmimeSetting

            With ReturnInfo

                .Condition = Me.Condition
                .Enable = Me.Enable
                .Signature = Me.Signature
                .SignatureMethod = Me.SignatureMethod
                .Encryption = Me.Encryption
                .UntrustedMail = Me.UntrustedMail
                .AutomaticObtain = Me.AutomaticObtain
                .PrintInfomation = Me.PrintInfomation
                ' Only VerificationStrength is taken through its own Copy; the eight strings are
                ' assigned directly.
                .VerificationStrength = Me.VerificationStrength.Copy

            End With

            Return ReturnInfo

        End Function

        ''' <summary>等価判定を行います。</summary>
        ''' <param name="objInfo">比較するデータ。</param>
        Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean

            With objInfo

                ' Nine members are compared in declaration order with ordinal String.Equals,
                ' returning False at the first mismatch. For example, "off" and "Off" differ here,
                ' and the Boolean view reads True for "off" but False for "Off".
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
                ' Only exact "Off" reads False; any other text, including "" or "on", reads True.
                ' For example, if XML supplies "Yes", IsCondition returns True.
                If myCondition = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only "On" or "Off". When value is True, Exit Property skips
                ' the fallback assignment below.
                If value = True Then
                    myCondition = "On"
                    Exit Property
                End If
                myCondition = "Off"
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rule as IsCondition: anything other than exact "Off" counts as enabled.
                If myEnable = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = "On"
                    Exit Property
                End If
                myEnable = "Off"

            End Set

        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean
            Get
                ' Same rule: only "Off" reads False, so an empty string from XML makes
                ' IsUntrustedMail return True.
                If myUntrustedMail = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myUntrustedMail = "On"
                    Exit Property
                End If
                myUntrustedMail = "Off"
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean
            Get
                ' Same rule, and a Nothing field also reads True, since VB's = treats Nothing as
                ' "" and "" is not "Off".
                If myAutomaticObtain = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAutomaticObtain = "On"
                    Exit Property
                End If
                myAutomaticObtain = "Off"
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                ' Same rule as the other views; the setter below writes "On" for True and "Off"
                ' for False.
                If myPrintInfomation = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myPrintInfomation = "On"
                    Exit Property
                End If
                myPrintInfomation = "Off"
            End Set
        End Property

    End Class

End Namespace
