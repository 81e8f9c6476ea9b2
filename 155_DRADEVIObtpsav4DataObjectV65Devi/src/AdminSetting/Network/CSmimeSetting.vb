' Holds the S/MIME settings as XML-serializable text values, with defaults set by the field
' initializers. On/off options are stored as "On"/"Off" strings. The Is* Boolean properties are
' excluded from XML by XmlIgnore but read and write those same fields, so callers can work with
' Booleans while the serialized form keeps the text. Signature, SignatureMethod and Encryption
' hold the text of the public constants, and nothing here checks that a stored value is one of
' them. Copy and Equals walk the same nine properties, so a new property has to be added to both.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ' S/MIME設定情報を保持するクラス
    <Xml.Serialization.XmlType(TypeName:="Smime")> _
    Public Class CSmimeSetting

        ''' <summary>
        ''' Every string field starts non-Nothing, and Equals relies on that because it calls Equals
        ''' on this object's own values; a property later set to Nothing makes the comparison throw
        ''' NullReferenceException.
        ''' </summary>
        Private myCondition As String = "Off"
        Private myEnable As String = "Off"
        ''' <summary>
        ''' These defaults come from the constants declared below: NotSign, Sha256 and 3DES. Using a
        ''' Const before its declaration works because constants are resolved at compile time.
        ''' </summary>
        Private mySignature As String = Signature_NotSign
        Private mySignatureMethod As String = SignatureMethod_Sha256
        Private myEncryption As String = Encryption_3DES
        Private myUntrustedMail As String = "Off"
        Private myAutomaticObtain As String = "Off"
        Private myPrintInfomation As String = "Off"
        ''' <summary>
        ''' Each new CSmimeSetting gets its own instance here, so the default verification settings
        ''' are not shared between objects.
        ''' </summary>
        Private myVerificationStrength As Parameter.CVerificationStrength = New Parameter.CVerificationStrength

#Region "定数定義"
        '''<summary>署名しない</summary>
        Public Const Signature_NotSign As String = "NotSign"

        '''<summary>署名する</summary>
        Public Const Signature_Sign As String = "Sign"

        '''<summary>送信時に選択</summary>
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

        ''' <summary>暗号化 RC2-40bit</summary>
        Public Const Encryption_RC2_40 As String = "RC2_40"

        ''' <summary>暗号化 RC2-64bit</summary>
        Public Const Encryption_RC2_64 As String = "RC2_64"

        ''' <summary>暗号化 RC2-128bit</summary>
        Public Const Encryption_RC2_128 As String = "RC2_128"

        ''' <summary>暗号化 DES-56bit</summary>
        Public Const Encryption_DES As String = "DES"

        ''' <summary>暗号化 3DES-168bit</summary>
        Public Const Encryption_3DES As String = "3DES"

        ''' <summary>暗号化 AES-128bit CBC</summary>
        Public Const Encryption_AES_128 As String = "AES_128"

        ''' <summary>暗号化 AES-192bit CBC</summary>
        Public Const Encryption_AES_192 As String = "AES_192"

        ''' <summary>暗号化 AES-256bit CBC</summary>
        Public Const Encryption_AES_256 As String = "AES_256"

        ''' <summary>
        ''' These are the texts for SignatureMethod, and their exact casing is what gets serialized
        ''' and compared, since Equals uses case-sensitive String.Equals.
        ''' </summary>
        Public Const SignatureMethod_MD5 As String = "Md5"
        Public Const SignatureMethod_Sha1 As String = "Sha1"
        Public Const SignatureMethod_Sha256 As String = "Sha256"
#End Region

#Region "プロパティ"
        '''<summary>S/MIMEの使用設定</summary>
        Public Property Condition As String
            Get
                Return myCondition
            End Get
            Set(value As String)
                myCondition = value
            End Set
        End Property

        '''<summary>デジタル署名</summary>
        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(value As String)
                myEnable = value
            End Set
        End Property

        '''<summary>署名</summary>
        Public Property Signature As String
            Get
                Return mySignature
            End Get
            Set(value As String)
                mySignature = value
            End Set
        End Property

        '''<summary>署名方式</summary>
        Public Property SignatureMethod As String
            Get
                Return mySignatureMethod
            End Get
            Set(value As String)
                mySignatureMethod = value
            End Set
        End Property

        '''<summary>暗号化</summary>
        Public Property Encryption As String
            Get
                Return myEncryption
            End Get
            Set(value As String)
                myEncryption = value
            End Set
        End Property

        '''<summary>信頼しないメールの許可</summary>
        Public Property UntrustedMail As String
            Get
                Return myUntrustedMail
            End Get
            Set(value As String)
                myUntrustedMail = value
            End Set
        End Property

        '''<summary>相手の証明書を自動で取得する</summary>
        Public Property AutomaticObtain As String
            Get
                Return myAutomaticObtain
            End Get
            Set(value As String)
                myAutomaticObtain = value
            End Set
        End Property

        '''<summary>証明書情報を印刷</summary>
        Public Property PrintInfomation As String
            Get
                Return myPrintInfomation
            End Get
            Set(value As String)
                myPrintInfomation = value
            End Set
        End Property

        '''<summary>証明書の検証条件</summary>
        Public Property VerificationStrength As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
#End Region

#Region "メソッド(Copy,Equals)"
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CSmimeSetting
            ' The clone starts with the field defaults and then has every property overwritten, so
            ' no default survives in it. Strings are immutable, so plain assignment is enough for
            ' them; VerificationStrength is the only object member, and it is given the result of
            ' its own Copy instead of the source's reference.
            Dim objClone As New CSmimeSetting()
            With objClone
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
            Return objClone
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(objInfo As CSmimeSetting) As Boolean
            ' Compares property by property with String.Equals, which is ordinal and
            ' case-sensitive, and returns at the first difference; for example, Encryption "3DES"
            ' against "3des" is unequal. A Nothing argument throws NullReferenceException at the
            ' first member access, unlike CUserList.Equals, which returns False. Object.Equals and
            ' GetHashCode are not overridden, so calls through an Object reference and hash-based
            ' collections still compare by reference.
            With objInfo
                If Not Me.Condition.Equals(.Condition) Then Return False
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Signature.Equals(.Signature) Then Return False
                If Not Me.SignatureMethod.Equals(.SignatureMethod) Then Return False
                If Not Me.Encryption.Equals(.Encryption) Then Return False
                If Not Me.UntrustedMail.Equals(.UntrustedMail) Then Return False
                If Not Me.AutomaticObtain.Equals(.AutomaticObtain) Then Return False
                If Not Me.PrintInfomation.Equals(.PrintInfomation) Then Return False
                ' What counts as equal for the nested verification settings is decided by that
                ' class's own Equals.
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
            End With

            Return True
        End Function
#End Region

#Region "プロパティ(Is,IsNot)"
        ''' <summary>
        ''' Any stored value other than exactly "Off" reads as True, including "On", an empty string
        ''' and Nothing, which Visual Basic's = treats as empty. The setter only ever writes "On" or
        ''' "Off". Example: with Condition = "", IsCondition is True, and setting IsCondition =
        ''' False then stores "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                If Me.myCondition = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    Me.myCondition = "On"
                Else
                    Me.myCondition = "Off"
                End If
            End Set
        End Property

        ' デジタル署名機能を使用する/しない
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' This uses the same rule as IsCondition: True unless Enable holds exactly "Off",
                ' and a set leaves "On" or "Off".
                If Me.myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads UntrustedMail with the "anything but Off is True" rule, so the "Off" default gives
        ''' False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean
            Get
                If Me.myUntrustedMail = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    Me.myUntrustedMail = "On"
                Else
                    Me.myUntrustedMail = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' This follows the same mapping for AutomaticObtain; its field default of "Off" reads as
        ''' False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean
            Get
                If Me.myAutomaticObtain = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    Me.myAutomaticObtain = "On"
                Else
                    Me.myAutomaticObtain = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' This follows the same mapping for PrintInfomation; only the exact text "Off" reads as
        ''' False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                If Me.myPrintInfomation = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    Me.myPrintInfomation = "On"
                Else
                    Me.myPrintInfomation = "Off"
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
