' Holds the Smime settings. Five on/off switches (condition, enable, untrusted mail, automatic
' obtain and print information) are stored as "On"/"Off" text. Signature mode, signature method
' and encryption are text chosen from the public constants, and a nested CVerificationStrength
' holds the remaining setting. The strings are serialized under the XML type name Smime. Each
' switch has an XmlIgnore Boolean property beside it that reads any text except exactly "Off" as
' True. The constructor sets all nine members, so Copy can deep-copy the nested object through its
' own Copy and Equals can compare every member in order on a fresh instance.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' TypeName Smime maps this class to a different XML type from CSMime, which serializes under
    ''' its own class name in a set namespace.
    ''' </summary>
    <XmlType(TypeName:="Smime")> _
    Public Class CSmimeSetting

        '-----------------------------------------------------------------
        'メンバー変数定義
        '-----------------------------------------------------------------
        Private myCondition As String
        Private myEnable As String
        Private mySignature As String
        Private mySignatureMethod As String
        Private myEncryption As String
        Private myUntrustedMail As String
        Private myAutomaticObtain As String
        Private myPrintInfomation As String
        ''' <summary>
        ''' This is the only non-string member. It must not be Nothing, because Copy and Equals both
        ''' call methods on it.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength


        ''' <summary>
        ''' These are the three texts Signature is meant to hold. The Signature setter stores any
        ''' string unchecked, and the constructor picks Signature_NotSign.
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

        ''' <summary>
        ''' Encryption
        ''' </summary>
        Public Const Encryption_RC2_40 As String = "RC2_40"
        ''' <summary>
        ''' Encryption values are plain text matched exactly by Equals. The constructor default is
        ''' Encryption_3DES, and the Encryption setter does not restrict the value to this set.
        ''' </summary>
        Public Const Encryption_RC2_64 As String = "RC2_64"
        Public Const Encryption_RC2_128 As String = "RC2_128"

        Public Const Encryption_DES As String = "DES"

        Public Const Encryption_3DES As String = "3DES"

        Public Const Encryption_AES_128 As String = "AES_128"
        Public Const Encryption_AES_192 As String = "AES_192"
        Public Const Encryption_AES_256 As String = "AES_256"

        ''' <summary>
        ''' SignatureMethod
        ''' </summary>
        Public Const SignatureMethod_MD5 As String = "Md5"
        ''' <summary>
        ''' SignatureMethod values use mixed case such as "Md5" and "Sha1". Equals is
        ''' case-sensitive, so "SHA1" would not equal SignatureMethod_Sha1. The constructor selects
        ''' SignatureMethod_Sha1.
        ''' </summary>
        Public Const SignatureMethod_Sha1 As String = "Sha1"
        Public Const SignatureMethod_Sha256 As String = "Sha256"

        '-----------------------------------------------------------------
        'プロパティ
        '-----------------------------------------------------------------
        ' ''' <summary>
        ' ''' Condition
        ' ''' </summary>
        Public Property Condition() As String
            Get
                Return Me.myCondition
            End Get
            Set(ByVal Value As String)
                Me.myCondition = Value
            End Set
        End Property

        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Signature
        ''' </summary>
        Public Property Signature() As String
            Get
                Return Me.mySignature
            End Get
            Set(ByVal Value As String)
                Me.mySignature = Value
            End Set
        End Property

        ''' <summary>
        ''' SignatureMethod
        ''' </summary>
        Public Property SignatureMethod() As String
            Get
                Return Me.mySignatureMethod
            End Get
            Set(ByVal Value As String)
                Me.mySignatureMethod = Value
            End Set
        End Property

        ''' <summary>
        ''' Encryption
        ''' </summary>
        Public Property Encryption() As String
            Get
                Return Me.myEncryption
            End Get
            Set(ByVal Value As String)
                Me.myEncryption = Value
            End Set
        End Property

        ''' <summary>
        ''' UntrustedMail
        ''' </summary>
        Public Property UntrustedMail() As String
            Get
                Return Me.myUntrustedMail
            End Get
            Set(ByVal Value As String)
                Me.myUntrustedMail = Value
            End Set
        End Property

        ''' <summary>
        ''' AutomaticObtain
        ''' </summary>
        Public Property AutomaticObtain() As String
            Get
                Return Me.myAutomaticObtain
            End Get
            Set(ByVal Value As String)
                Me.myAutomaticObtain = Value
            End Set
        End Property

        ''' <summary>
        ''' PrintInfomation
        ''' </summary>
        Public Property PrintInfomation() As String
            Get
                Return myPrintInfomation
            End Get
            Set(ByVal Value As String)
                myPrintInfomation = Value
            End Set
        End Property

        ''' <summary>
        ''' VerificationStrength
        ''' </summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                Me.myVerificationStrength = Value
            End Set
        End Property


        ''' <summary>
        ''' Condition
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                ' Only the exact text "Off" reads as False. Anything else reads True, including
                ' "", "off" or "On". For example, Condition = "off" makes IsCondition return True.
                ' The setter writes only "On" or "Off".
                If myCondition = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Enable
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' This follows the same rule as IsCondition: only exact "Off" reads False. It is
                ' the reverse of CSsdpSetting.IsEnableSsdp, which needs exact "On" to return True.
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' UntrustedMail
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean
            Get
                ' With the constructor's default "Off", this reads False. After IsUntrustedMail =
                ' True, the field holds "On" and the getter reads True.
                If myUntrustedMail = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myUntrustedMail = "On"
                Else
                    myUntrustedMail = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' AutomaticObtain
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean
            Get
                ' This uses the same "Off"-only-is-false rule. Unlike the getter in
                ' CSingleSignOnDomain, it never rewrites the field when reading.
                If myAutomaticObtain = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAutomaticObtain = "On"
                Else
                    myAutomaticObtain = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' PrintInfomation
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                ' The PrintInfomation text follows the same mapping. Any value other than exactly
                ' "Off", including an empty string assigned through PrintInfomation, reads True.
                If myPrintInfomation = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property

        '-----------------------------------------------------------------
        'メソッド
        '-----------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' All five switches start as "Off", so every Is... property reads False on a fresh
            ' instance. Signature, method and encryption start as NotSign, Sha1 and 3DES.
            Me.myCondition = "Off"
            Me.myEnable = "Off"
            Me.mySignature = Signature_NotSign
            Me.mySignatureMethod = SignatureMethod_Sha1
            Me.myEncryption = Encryption_3DES
            Me.myUntrustedMail = "Off"
            Me.myAutomaticObtain = "Off"
            Me.myPrintInfomation = "Off"
            ' The nested object is created here so that Copy and Equals have an instance to call
            ' on.
            Me.myVerificationStrength = New CVerificationStrength()
        End Sub

        ''' <summary>
        ''' インスタンスの複製を作成します。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSmimeSetting
            Dim dataTarget As New CSmimeSetting()

            With dataTarget
                .Condition = Me.Condition
                .Enable = Me.Enable
                .Signature = Me.Signature
                .SignatureMethod = Me.SignatureMethod
                .Encryption = Me.Encryption
                .UntrustedMail = Me.UntrustedMail
                .AutomaticObtain = Me.AutomaticObtain
                .PrintInfomation = Me.PrintInfomation
                ' The nested object goes through its own Copy instead of sharing this instance's
                ' reference. The strings above are shared, which is harmless because they are
                ' immutable.
                .VerificationStrength = Me.VerificationStrength.Copy()
            End With
            Return dataTarget
        End Function

        ''' <summary>
        ''' インスタンスを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            ' Equals compares the nine stored members in order and returns False at the first
            ' mismatch. The Is... properties are not compared separately, since they derive from
            ' these strings. Comparison is case-sensitive, so "On" and "on" differ even though
            ' both read True through the Is... properties. A Nothing objInfo throws.
            With objInfo
                If Not Me.Condition.Equals(.Condition) Then
                    Return False
                End If
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Signature.Equals(.Signature) Then
                    Return False
                End If
                If Not Me.SignatureMethod.Equals(.SignatureMethod) Then
                    Return False
                End If
                If Not Me.Encryption.Equals(.Encryption) Then
                    Return False
                End If
                If Not Me.UntrustedMail.Equals(.UntrustedMail) Then
                    Return False
                End If
                If Not Me.AutomaticObtain.Equals(.AutomaticObtain) Then
                    Return False
                End If
                If Not Me.PrintInfomation.Equals(.PrintInfomation) Then
                    Return False
                End If
                ' The last check delegates to CVerificationStrength.Equals, so its rules decide
                ' equality of the nested settings.
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then
                    Return False
                End If
            End With
            Return True

        End Function

    End Class
End Namespace
