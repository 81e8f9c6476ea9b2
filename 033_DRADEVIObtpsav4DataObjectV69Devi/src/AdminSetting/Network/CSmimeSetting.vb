' Holds the S/MIME settings as an XML-serializable object whose options are mostly stored as text.
' Signing, signature-algorithm and encryption choices come from the string constants in this
' class, and on/off options are stored as "On" or "Off". The serializer writes the string
' properties and the nested verification-strength object. The Is* Boolean properties are marked
' XmlIgnore and only translate to and from the stored text. A new instance starts with every
' switch "Off", no signing, SHA-256 and 3DES, and Copy and Equals walk the members in the same
' order, so a member added to one should be added to the other.
Namespace AdminSetting.Network

    ''' <summary>
    ''' SMIMEの設定
    ''' </summary>
    ''' <remarks>V73.0.0.3</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Smime")> _
    Public Class CSmimeSetting


#Region " #Definition# "

        ' 署名
        '''<summary>署名しない</summary>
        Public Const Signature_NotSign As String = "NotSign"
        '''<summary>シングルメールのみ署名する</summary>
        Public Const Signature_Sign As String = "Sign"
        '''<summary>送信時に選択</summary>
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

        '''<summary>暗号化</summary>
        '''<summary>RC2 40bit</summary>
        Public Const Encryption_RC2_40 As String = "RC2_40"
        '''<summary>RC2 64bit</summary>
        Public Const Encryption_RC2_64 As String = "RC2_64"
        '''<summary>RC2 128bit</summary>
        Public Const Encryption_RC2_128 As String = "RC2_128"
        '''<summary>DES</summary>
        Public Const Encryption_DES As String = "DES"
        '''<summary>3DES</summary>
        Public Const Encryption_3DES As String = "3DES"
        '''<summary>AES 128bit</summary>
        Public Const Encryption_AES_128 As String = "AES_128"
        '''<summary>AES 192bit</summary>
        Public Const Encryption_AES_192 As String = "AES_192"
        '''<summary>AES 256bit</summary>
        Public Const Encryption_AES_256 As String = "AES_256"

        '''<summary>署名アルゴリズム</summary>
        '''<summary>MD5</summary>
        Public Const SignatureMethod_MD5 As String = "Md5"
        '''<summary>SHA1</summary>
        Public Const SignatureMethod_Sha1 As String = "Sha1"
        '''<summary>SHA256</summary>
        Public Const SignatureMethod_Sha256 As String = "Sha256"

#End Region

#Region " #Variable# "
        '使用状態
        Private myCondition As String = "Off"
        '使用許可
        Private myEnable As String = "Off"
        '署名
        Private mySignature As String = Signature_NotSign
        '署名アルゴリズム
        Private mySignatureMethod As String = SignatureMethod_Sha256
        '暗号化
        Private myEncryption As String = Encryption_3DES
        '信頼しないメッセージの送信
        Private myUntrustedMail As String = "Off"
        '暗号証明書の自動取得
        Private myAutomaticObtain As String = "Off"
        '暗号情報印刷
        Private myPrintInfomation As String = "Off"
        '検証強度設定 多重設定項目   -トランザクション制御不可-
        Private myVerificationStrength As New Parameter.CVerificationStrength()

#End Region

#Region " # Constructor #"

        ''' <summary>
        ''' A public parameterless constructor is what XmlSerializer uses to create the object
        ''' before it fills the properties; all defaults come from the field initializers.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " # Public Fucntion # "

        ''' <summary>
        ''' Strings are assigned directly, which is enough because .NET strings are immutable; the
        ''' nested VerificationStrength is taken through its own Copy instead of assigning this
        ''' instance's reference.
        ''' </summary>
        Public Function Copy() As CSmimeSetting
            Dim cResult As New CSmimeSetting
            With cResult
                .Condition = Me.Condition
                .Enable = Me.Enable
                .Signature = Me.Signature
                .SignatureMethod = Me.SignatureMethod
                .Encryption = Me.Encryption
                .UntrustedMail = Me.UntrustedMail
                .AutomaticObtain = Me.AutomaticObtain
                .PrintInfomation = Me.PrintInfomation
                ' If VerificationStrength was set to Nothing through its setter, this call throws
                ' NullReferenceException.
                .VerificationStrength = Me.VerificationStrength.Copy
            End With
            Return cResult

        End Function
        ''' <summary>
        ''' Overloads rather than Overrides, so this runs only when the argument is statically typed
        ''' CSmimeSetting. Calls through Object, as collections make, still use reference equality,
        ''' and GetHashCode is unchanged. objInfo must not be Nothing, because the first member
        ''' access on it throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSmimeSetting) As Boolean

            With objInfo
                ' Each check is String.Equals, which is ordinal and case-sensitive, so "on" and
                ' "On" differ. It is called on this instance's value, so a Nothing field here
                ' throws, while a Nothing field in objInfo just gives False. Example: Condition
                ' "On" against "On" and Enable "Off" against "On" returns False at the second
                ' check without looking further.
                If Not Me.Condition.Equals(.Condition) Then Return False
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Signature.Equals(.Signature) Then Return False
                If Not Me.SignatureMethod.Equals(.SignatureMethod) Then Return False
                If Not Me.Encryption.Equals(.Encryption) Then Return False
                If Not Me.UntrustedMail.Equals(.UntrustedMail) Then Return False
                If Not Me.AutomaticObtain.Equals(.AutomaticObtain) Then Return False
                If Not Me.PrintInfomation.Equals(.PrintInfomation) Then Return False
                ' Strength comparison is handed to the nested type's Equals, so it follows
                ' whatever rules that class defines.
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False

            End With
            Return True

        End Function

#End Region

#Region "# Properties #"
        ''' <summary>
        ''' 使用状態
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Condition() As String
            Get
                Return myCondition
            End Get
            Set(ByVal Value As String)
                myCondition = Value
            End Set
        End Property
        ''' <summary>
        ''' 使用許可
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' 署名
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property
        ''' <summary>
        ''' 署名アルゴリズム
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SignatureMethod() As String
            Get
                Return mySignatureMethod
            End Get
            Set(ByVal Value As String)
                mySignatureMethod = Value
            End Set
        End Property
        ''' <summary>
        ''' 暗号化
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Encryption() As String
            Get
                Return myEncryption
            End Get
            Set(ByVal Value As String)
                myEncryption = Value
            End Set
        End Property
        ''' <summary>
        ''' 信頼しないメッセージの送信
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UntrustedMail() As String
            Get
                Return myUntrustedMail
            End Get
            Set(ByVal Value As String)
                myUntrustedMail = Value
            End Set
        End Property
        ''' <summary>
        ''' 暗号証明書の自動取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutomaticObtain() As String
            Get
                Return myAutomaticObtain
            End Get
            Set(ByVal Value As String)
                myAutomaticObtain = Value
            End Set
        End Property
        ''' <summary>
        ''' 暗号情報印刷
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintInfomation() As String
            Get
                Return myPrintInfomation
            End Get
            Set(ByVal Value As String)
                myPrintInfomation = Value
            End Set
        End Property
        ''' <summary>
        ''' 検証強度設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                ' The setter accepts Nothing, which Copy and Equals then dereference.
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' 使用状態
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                ' Any text other than exactly "Off" reads as True, including "On", an empty
                ' string, Nothing or "off". The setter below writes back only "On" or "Off".
                If Me.myCondition = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through this property normalizes the stored text to "On" or "Off", which
                ' is what Condition then serializes.
                If Value = True Then
                    Me.myCondition = "On"
                Else
                    Me.myCondition = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' 使用許可
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rule as IsCondition: only exactly "Off" reads False.
                If Me.myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' 信頼しないメッセージの送信
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean
            Get
                ' Only exactly "Off" reads False; setting True stores "On".
                If Me.myUntrustedMail = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myUntrustedMail = "On"
                Else
                    Me.myUntrustedMail = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' 暗号証明書の自動取得
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean
            Get
                ' Same Off-only-is-False rule, applied to the automatic-obtain text.
                If Me.myAutomaticObtain = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myAutomaticObtain = "On"
                Else
                    Me.myAutomaticObtain = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' 暗号情報印刷
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                ' Same rule for the print-information text; the setter writes only "On" or "Off".
                If Me.myPrintInfomation = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myPrintInfomation = "On"
                Else
                    Me.myPrintInfomation = "Off"
                End If
            End Set
        End Property


#End Region

    End Class

End Namespace
