' Holds the S/MIME mail security settings for a device as text values that XmlSerializer can read
' and write under the type name Smime. On/Off switches, signing mode, signature hash and cipher
' are stored as strings and carried in XML in that form. Boolean Is* properties give a typed view
' of the same fields and are kept out of the XML. The nested verification strength object is
' deep-copied by Copy and compared by Equals. Equals checks every member in turn.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
    ''' <summary>
    ''' S/MIMEオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Smime")> _
    Public Class CSmimeSetting
#Region "定数"
        ''' <summary>
        ''' Allowed values of the Signature property: never sign, always sign, or let the sender
        ''' choose per message; the constructor starts at NotSign.
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"
        ''' <summary>
        ''' Allowed values of the Encryption property, spelled exactly as stored; the constructor
        ''' starts at 3DES.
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
        ''' Allowed values of SignatureMethod. Case matters because Equals compares ordinally, so
        ''' "sha1" and "Sha1" count as different settings.
        ''' </summary>
        Public Const SignatureMethod_MD5 As String = "Md5"
        Public Const SignatureMethod_Sha1 As String = "Sha1"
        Public Const SignatureMethod_Sha256 As String = "Sha256"
#End Region


        ' Properties
#Region "プロパティ"

        ''' <summary>
        ''' S/MIME使用条件
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' Backing text for Condition, set to "On" or "Off" by IsCondition. XML round-trips
        ''' whatever string is here without any check.
        ''' </summary>
        Private myCondition As String

        ''' <summary>
        ''' S/MIMEプロトコル機能設定のON/OFF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' Backing text for Enable, switched between "On" and "Off" by IsEnable.
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' 電子署名用デジタル証明書
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' Holds one of the Signature_* constants, not certificate data, as the constructor's
        ''' default shows.
        ''' </summary>
        Private mySignature As String

        ''' <summary>
        ''' Signature Method
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SignatureMethod() As String
            Get
                Return mySignatureMethod
            End Get
            Set(ByVal Value As String)
                mySignatureMethod = Value
            End Set
        End Property
        Private mySignatureMethod As String

        ''' <summary>
        ''' デジタル暗号方式
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' Holds one of the Encryption_* constants.
        ''' </summary>
        Private myEncryption As String

        ''' <summary>
        ''' 非信頼の負荷を許可
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UntrustedMail() As String
            Get
                Return myUntrustedMail
            End Get
            Set(ByVal Value As String)
                myUntrustedMail = Value
            End Set
        End Property
        Private myUntrustedMail As String

        ''' <summary>
        ''' 公開鍵を自動取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutomaticObtain() As String
            Get
                Return myAutomaticObtain
            End Get
            Set(ByVal Value As String)
                myAutomaticObtain = Value
            End Set
        End Property
        Private myAutomaticObtain As String

        ''' <summary>
        ''' 印刷日本語情報印刷設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintInfomation() As String
            Get
                Return myPrintInfomation
            End Get
            Set(ByVal Value As String)
                myPrintInfomation = Value
            End Set
        End Property
        Private myPrintInfomation As String

        ''' <summary>
        ''' 検証強度
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        ''' <summary>
        ''' Nested object owned by this setting; Copy gives the copy its own instance, so changing
        ''' one copy does not reach the other.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength

#End Region

        ' Constructors
#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer calls this constructor before filling in the elements it finds, so any
        ''' element missing from the XML keeps these defaults: every switch Off, no signing, Sha1
        ''' and 3DES.
        ''' </summary>
        Public Sub New()
            'プロパティ
            myCondition = "Off"
            myEnable = "Off"
            mySignature = Signature_NotSign
            mySignatureMethod = SignatureMethod_Sha1
            myEncryption = Encryption_3DES
            myUntrustedMail = "Off"
            myAutomaticObtain = "Off"
            myPrintInfomation = "Off"
            myVerificationStrength = New CVerificationStrength
        End Sub
#End Region

        ' Functions
#Region "機能"

        ''' <summary>
        ''' メンバの値をコピーする
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CSmimeSetting
            '変数宣言
            Dim objValue As CSmimeSetting

            'オブジェクトのインスタンス生成
            objValue = New CSmimeSetting

            ' Strings are immutable, so assigning them shares nothing that can change; only
            ' VerificationStrength needs its own Copy to make the result independent.
            With objValue
                '全てのメンバの値をコピーする
                .Condition = Condition
                .Enable = Enable
                .Signature = Signature
                .SignatureMethod = SignatureMethod
                .Encryption = Encryption
                .UntrustedMail = UntrustedMail
                .AutomaticObtain = AutomaticObtain
                .PrintInfomation = PrintInfomation
                ' Throws NullReferenceException if VerificationStrength was set to Nothing.
                .VerificationStrength = VerificationStrength.Copy
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' パラメータオブジェクト比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean

            ' objInfo must not be Nothing, and no string member on this instance may be Nothing,
            ' or the With block and the Equals calls throw NullReferenceException. The first
            ' differing member returns False, so the later members are not checked.
            With objInfo
                ' String.Equals is ordinal and case-sensitive: "On" and "on" do not match here,
                ' although IsCondition treats both as True.
                If Me.Condition.Equals(.Condition) = False Then
                    Return False
                End If
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Signature.Equals(.Signature) = False Then
                    Return False
                End If
                If Me.SignatureMethod.Equals(.SignatureMethod) = False Then
                    Return False
                End If
                If Me.Encryption.Equals(.Encryption) = False Then
                    Return False
                End If
                If Me.UntrustedMail.Equals(.UntrustedMail) = False Then
                    Return False
                End If
                If Me.AutomaticObtain.Equals(.AutomaticObtain) = False Then
                    Return False
                End If
                If Me.PrintInfomation.Equals(.PrintInfomation) = False Then
                    Return False
                End If
                ' Equality of the nested object depends on CVerificationStrength's own Equals.
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region
        ' Methods
#Region "プロパティ"
        ''' <summary>
        ''' S/MIME使用条件
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                ' Only the exact text "Off" reads as False. Anything else reads as True: "On",
                ' "on", "" and Nothing, because VB's = treats Nothing as "". So "off" in lower
                ' case counts as enabled.
                If Me.myCondition = "Off" Then
                    Return False
                End If

                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through this property always replaces the text with "On" or "Off", so a
                ' non-standard value read from XML is replaced on the first assignment.
                If Value Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' S/MIMEプロトコル機能設定のON/OFF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rule as IsCondition: only the exact text "Off" gives False.
                If Me.myEnable = "Off" Then
                    Return False
                End If

                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' 非信頼の負荷を許可
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean
            Get
                ' Same Off-only test, applied to UntrustedMail.
                If Me.myUntrustedMail = "Off" Then
                    Return False
                End If

                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myUntrustedMail = "On"
                Else
                    myUntrustedMail = "Off"
                End If
            End Set
        End Property


        ''' <summary>
        ''' 公開鍵を自動取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean
            Get
                ' Same Off-only test, applied to AutomaticObtain.
                If Me.myAutomaticObtain = "Off" Then
                    Return False
                End If

                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myAutomaticObtain = "On"
                Else
                    myAutomaticObtain = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' 印刷日本語情報印刷設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                ' Same Off-only test, applied to PrintInfomation.
                If Me.myPrintInfomation = "Off" Then
                    Return False
                End If

                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property
#End Region
    End Class

End Namespace
