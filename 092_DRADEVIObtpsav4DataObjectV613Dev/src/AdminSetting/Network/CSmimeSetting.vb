' Holds the S/MIME mail options as an XML-serializable settings object, with switches and choices
' stored as strings and the certificate verification options nested in a
' Parameter.CVerificationStrength. The constructor fills every field with a default, so a fresh
' instance serializes completely. XmlSerializer reads and writes the string properties, while the
' Is* Boolean views are marked XmlIgnore and only translate to and from those same fields. Copy
' builds an independent instance, duplicating the nested object through its own Copy, and Equals
' compares field by field so a caller can tell whether an edited copy differs from the original.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' S/MIME設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Smime")>
    Public Class CSmimeSetting

#Region "Constructor/Destructor"

        ''' <summary>
        ''' コンストラクタ（初期値を含む）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ''' S/MIMEを使用する
            myCondition = "Off"

            ''' S/MIME
            ''' default="Off"
            myEnable = "Off"

            ''' 　署名
            ''' string:  Default="NotSign" enum value = (NotSign, Sign, SelectWhenSending)
            mySignature = CSmimeSetting.Signature_NotSign

            ''' 　署名方法
            ''' （署名を使用する場合）有効。
            ''' string:  Default="Sha256" enum value = (MD5, Sha1, Sha256)
            mySignatureMethod = CSmimeSetting.SignatureMethod_Sha256

            '― S/MIME　暗号化（コブラ D84以降）
            '	string:  Default="3DES" enum value = (RC2_40, RC2_64, RC2_128, DES, 3DES, AES_128, AES_192, AES_256)
            myEncryption = CSmimeSetting.Encryption_3DES

            '― 信頼されていない電子メールにも署名をつける
            '（暗号化または署名を使用する場合）有効
            '	string:  Default="Off"
            myUntrustedMail = "Off"

            '― CRL・証明書の自動取得
            'string:  Default="Off"
            myAutomaticObtain = "Off"

            '― S/MIME情報の印字
            'string:  Default="Off"
            myPrintInfomation = "Off"

            '― 証明書の検証強度
            '	裏にプロパティ多数あり
            myVerificationStrength = New Parameter.CVerificationStrength
        End Sub
#End Region

#Region "Constants"
        ''' <summary>
        ''' Signature choices. The constructor starts at Signature_NotSign, and Equals compares
        ''' these strings case-sensitively, so callers must store them with exactly this spelling.
        ''' </summary>
        Public Const Signature_NotSign = "NotSign"
        Public Const Signature_Sign = "Sign"
        Public Const Signature_SelectWhenSending = "SelectWhenSending"
        ''' <summary>
        ''' Content encryption choices, from RC2_40 up to AES_256, with Encryption_3DES as the
        ''' constructor default. Nothing in this class checks that Encryption holds one of these
        ''' values, so any string set through the property is serialized as it stands.
        ''' </summary>
        Public Const Encryption_RC2_40 = "RC2_40"
        Public Const Encryption_RC2_64 = "RC2_64"
        Public Const Encryption_RC2_128 = "RC2_128"
        Public Const Encryption_DES = "DES"
        Public Const Encryption_3DES = "3DES"
        Public Const Encryption_AES_128 = "AES_128"
        Public Const Encryption_AES_192 = "AES_192"
        Public Const Encryption_AES_256 = "AES_256"
        ''' <summary>
        ''' Digest choices for SignatureMethod, with Sha256 as the default. The stored text is "Md5"
        ''' with a lowercase d, so comparing it against "MD5" with Equals gives False.
        ''' </summary>
        Public Const SignatureMethod_MD5 = "Md5"
        Public Const SignatureMethod_Sha1 = "Sha1"
        Public Const SignatureMethod_Sha256 = "Sha256"
#End Region

#Region "Member Variables"
        ''' <summary>
        ''' S/MIMEを使用する
        ''' </summary>
        ''' <remarks></remarks>
        Private myCondition As String

        ''' <summary>
        ''' S/MIME （S/MIMEを使用するが無効の場合は_default_となる)
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String

        ''' <summary>
        ''' S/MIME
        ''' </summary>
        ''' <remarks></remarks>
        Private mySignature As String

        ''' <summary>
        ''' S/MIME
        ''' </summary>
        ''' <remarks></remarks>
        Private mySignatureMethod As String


        ''' <summary>
        ''' S/MIME
        ''' </summary>
        ''' <remarks></remarks>
        Private myEncryption As String


        ''' <summary>
        ''' S/MIME
        ''' </summary>
        ''' <remarks></remarks>
        Private myUntrustedMail As String

        ''' <summary>
        ''' S/MIME
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutomaticObtain As String

        ''' <summary>
        ''' S/MIME
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrintInfomation As String

        ''' <summary>
        ''' S/MIME
        ''' </summary>
        ''' <remarks></remarks>
        Private myVerificationStrength As Parameter.CVerificationStrength
#End Region


#Region "Methods"
        ''' <summary>
        ''' Returns a new instance that has the same string values and a separate
        ''' VerificationStrength made by its own Copy, so edits to the copy's nested verification
        ''' options do not reach this object. The With initializer overwrites the defaults set by
        ''' the constructor. A Nothing VerificationStrength makes this throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CSmimeSetting
            Return New CSmimeSetting() With {
                .Condition = Me.Condition,
                .Enable = Me.Enable,
                .Signature = Me.Signature,
                .SignatureMethod = Me.SignatureMethod,
                .Encryption = Me.Encryption,
                .UntrustedMail = Me.UntrustedMail,
                .AutomaticObtain = Me.AutomaticObtain,
                .PrintInfomation = Me.PrintInfomation,
                .VerificationStrength = Me.VerificationStrength.Copy()
            }
        End Function


        ''' <summary>
        ''' Compares field by field and stops at the first difference, using ordinal, case-sensitive
        ''' String.Equals, so "on" and "On" count as different. objInfo must not be Nothing, and
        ''' each string property on this instance must be non-Nothing, or a NullReferenceException
        ''' is raised; a Nothing string on objInfo's side simply yields False. The nested
        ''' VerificationStrength is compared with its own Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            With objInfo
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
            ' Reached only when all nine members matched.
            Return True
        End Function

#End Region

#Region "Public Property"

        ''' <summary>
        ''' S/MIMEを使用する
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Condition() As String
            Get
                ' Raw value written to XML; IsCondition reads and writes this same field.
                Return myCondition
            End Get
            Set(ByVal Value As String)
                myCondition = Value
            End Set
        End Property

        ''' <summary>
        ''' S/MIME （S/MIMEを使用するが無効の場合は_default_となる)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Kept independent of Condition: setting one never changes the other, even though
                ' both start as "Off".
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' S/MIME
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Signature() As String
            Get
                ' Stored as given; the Signature_* constants hold the expected spellings.
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property

        ''' <summary>
        ''' S/MIME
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
        ''' S/MIME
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
        ''' S/MIME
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
        ''' S/MIME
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
        ''' S/MIME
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
        ''' S/MIME
        ''' </summary>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
#End Region

#Region "Public Properties"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only Condition is serialized. The
        ''' getter treats anything other than exactly "Off" as on: "On", "", "_default_" and "off"
        ''' all give True. A Nothing field also gives True, because VB's = treats Nothing as an
        ''' empty string.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsCondition() As Boolean
            Get
                If Me.myCondition = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    ' Normalizes the field to "On". A value such as "_default_" loaded from XML is
                    ' replaced, so Equals against the loaded original then reports a difference.
                    Me.myCondition = "On"
                Else
                    Me.myCondition = "Off"
                End If
            End Set

        End Property
        ''' <summary>
        ''' Same translation as IsCondition, applied to the Enable field. For example, IsEnable =
        ''' False stores "Off", and the getter then returns False.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                If Me.myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = "Off"
                End If
            End Set

        End Property

        ''' <summary>
        ''' Boolean view of UntrustedMail with the same rule: only the exact string "Off" reads as
        ''' False.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsUntrustedMail() As Boolean
            Get
                If Me.myUntrustedMail = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myUntrustedMail = "On"
                Else
                    Me.myUntrustedMail = "Off"
                End If
            End Set

        End Property
        ''' <summary>
        ''' Same On/Off translation for the automatic CRL and certificate retrieval switch.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsAutomaticObtain() As Boolean
            Get
                If Me.myAutomaticObtain = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myAutomaticObtain = "On"
                Else
                    Me.myAutomaticObtain = "Off"
                End If
            End Set

        End Property
        ''' <summary>
        ''' Same On/Off translation for the print-information switch.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsPrintInfomation() As Boolean
            Get
                If Me.myPrintInfomation = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myPrintInfomation = "On"
                Else
                    Me.myPrintInfomation = "Off"
                End If
            End Set

        End Property
#End Region

    End Class
End Namespace
