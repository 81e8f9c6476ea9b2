' Keeps the S/MIME mail settings as a data object that XmlSerializer can write and read. Each
' setting is a string field with a default, exposed through a plain property that the serializer
' handles. Five XmlIgnore Boolean properties read and write the same fields as On/Off, so a change
' through either form is seen by the other. Copy builds a new object field by field and Equals
' compares field by field; both hand the nested verification-strength object to its own Copy and
' Equals. The public constants list the texts the Signature, Encryption and SignatureMethod fields
' are meant to hold.
Namespace AdminSetting.Network
    ''' <summary>
    ''' XmlType gives the serializer the name Smime for this type in place of the class name, so
    ''' changing it changes the XML this class produces and expects.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Smime")> Public Class CSmimeSetting


#Region "For each element in a SMIME setting"
        ''' <summary>
        ''' Signature(NotSign;Sign;SelectWhenSending)
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"
        ''' <summary>
        ''' Signature is meant to hold one of these three strings. Its setter stores any text
        ''' unchanged, so a check against these values has to be made by the caller.
        ''' </summary>
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

        ''' <summary>
        ''' Encryption(RC2_40;RC2_64;RC2_128;DES;3DES;AES_128;AES_192;AES_256)
        ''' </summary>
        Public Const Encryption_RC2_40 As String = "RC2_40"
        ''' <summary>
        ''' These Encryption values are the literal texts kept in Encryption and written to XML. A
        ''' new object starts at Encryption_3DES.
        ''' </summary>
        Public Const Encryption_RC2_64 As String = "RC2_64"
        Public Const Encryption_RC2_128 As String = "RC2_128"
        Public Const Encryption_DES As String = "DES"
        Public Const Encryption_3DES As String = "3DES"
        Public Const Encryption_AES_128 As String = "AES_128"
        Public Const Encryption_AES_192 As String = "AES_192"
        Public Const Encryption_AES_256 As String = "AES_256"


        ''' <summary>
        ''' SignatureMethod(Md5;Sha1;Sha256)
        ''' </summary>
        Public Const SignatureMethod_MD5 As String = "Md5"
        ''' <summary>
        ''' These texts are mixed case, such as "Sha256". Equals compares them case-sensitively, so
        ''' "SHA256" would not count as the same method. A new object starts at Sha256.
        ''' </summary>
        Public Const SignatureMethod_Sha1 As String = "Sha1"
        Public Const SignatureMethod_Sha256 As String = "Sha256"

#End Region

#Region "Definitions of each SMIME element"
        ''' <summary>
        ''' S/MIME(On;Off)
        ''' </summary>
        Private myCondition As String = "Off"
        ''' <summary>
        ''' Use S/MIME(On;Off)
        ''' </summary>
        Private myEnable As String = "Off"
        ''' <summary>
        ''' Add digital signature(NotSign;Sign;SelectWhenSending)
        ''' </summary>
        Private mySignature As String = Signature_NotSign
        ''' <summary>
        ''' SignatureMethod(Md5;Sha1;Sha256)
        ''' </summary>
        Private mySignatureMethod As String = SignatureMethod_Sha256
        ''' <summary>
        ''' Encryption(RC2_40;RC2_64;RC2_128;DES;3DES;AES_128;AES_192;AES_256)
        ''' </summary>
        Private myEncryption As String = Encryption_3DES
        ''' <summary>
        ''' Process untrusted emails(On; Off)
        ''' </summary>
        Private myUntrustedMail As String = "Off"
        ''' <summary>
        ''' Automatically Obtain and Use Untrusted Certificates(On; Off)
        ''' </summary>
        Private myAutomaticObtain As String = "Off"
        ''' <summary>
        ''' Print certification information(On; Off)
        ''' </summary>
        Private myPrintInfomation As String = "Off"
        ''' <summary>
        ''' Verification Strength(Strongest; Intermediate or lower; Ignore)
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength


#End Region

#Region "Proeprty of each SMIME element"

        ''' <summary>
        ''' Condition and IsCondition share myCondition. The string form is what gets serialized,
        ''' and IsCondition maps it to and from a Boolean.
        ''' </summary>
        Public Property Condition As String
            Get
                Return myCondition
            End Get
            Set(ByVal value As String)
                myCondition = value
            End Set
        End Property

        ''' <summary>
        ''' Enable is the serialized text of the field that IsEnable reads, so setting IsEnable to
        ''' True makes Enable return "On".
        ''' </summary>
        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Signature As String
            Get
                Return mySignature
            End Get
            Set(ByVal value As String)
                mySignature = value
            End Set
        End Property

        Public Property SignatureMethod As String
            Get
                Return mySignatureMethod
            End Get
            Set(ByVal value As String)
                mySignatureMethod = value
            End Set
        End Property

        Public Property Encryption As String
            Get
                Return myEncryption
            End Get
            Set(ByVal value As String)
                myEncryption = value
            End Set
        End Property

        Public Property UntrustedMail As String
            Get
                Return myUntrustedMail
            End Get
            Set(ByVal value As String)
                myUntrustedMail = value
            End Set
        End Property

        Public Property AutomaticObtain As String
            Get
                Return myAutomaticObtain
            End Get
            Set(ByVal value As String)
                myAutomaticObtain = value
            End Set
        End Property

        Public Property PrintInfomation As String
            Get
                Return myPrintInfomation
            End Get
            Set(ByVal value As String)
                myPrintInfomation = value
            End Set
        End Property

        ''' <summary>
        ''' The setter keeps the reference it is given. Copy and Equals call methods on this object,
        ''' so it must not be Nothing when either of them runs.
        ''' </summary>
        Public Property VerificationStrength As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)

                myVerificationStrength = value

            End Set
        End Property

#End Region

        ''' <summary>
        ''' The eight strings are assigned directly, which is enough because strings are immutable.
        ''' The nested verification-strength object comes from its own Copy instead of being shared.
        ''' </summary>
        Public Function Copy() As CSmimeSetting
            Dim objNewValue As New CSmimeSetting
            objNewValue.Condition = Me.Condition
            objNewValue.Enable = Me.Enable
            objNewValue.Signature = Me.Signature
            objNewValue.SignatureMethod = Me.SignatureMethod
            objNewValue.Encryption = Me.Encryption
            objNewValue.UntrustedMail = Me.UntrustedMail
            objNewValue.AutomaticObtain = Me.AutomaticObtain
            objNewValue.PrintInfomation = Me.PrintInfomation
            objNewValue.VerificationStrength = Me.VerificationStrength.Copy
            Return objNewValue
        End Function

        ''' <summary>
        ''' Compares the nine settings in declaration order and returns False at the first
        ''' difference. objInfo must not be Nothing, and neither may this object's strings, because
        ''' their Equals is called directly. A Nothing string on objInfo compares unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive. "Off" against "off" returns False
                ' here, although IsCondition reads "off" as True because it is not exactly "Off".
                If (Not (Me.Condition.Equals(.Condition))) Then
                    Return False
                End If

                If (Not (Me.Enable.Equals(.Enable))) Then
                    Return False
                End If

                If (Not (Me.Signature.Equals(.Signature))) Then
                    Return False
                End If

                If (Not (Me.SignatureMethod.Equals(.SignatureMethod))) Then
                    Return False
                End If

                If (Not (Me.Encryption.Equals(.Encryption))) Then
                    Return False
                End If

                If (Not (Me.UntrustedMail.Equals(.UntrustedMail))) Then
                    Return False
                End If

                If (Not (Me.AutomaticObtain.Equals(.AutomaticObtain))) Then
                    Return False
                End If

                If (Not (Me.PrintInfomation.Equals(.PrintInfomation))) Then
                    Return False
                End If

                ' Whether the nested verification strengths match is decided by
                ' CVerificationStrength.Equals.
                If (Not (Me.VerificationStrength.Equals(.VerificationStrength))) Then
                    Return False
                End If


            End With
            Return True
        End Function

#Region "Definitions of Boolean-type property"
        ''' <summary>
        ''' This property is not serialized. Any value other than exactly "Off" reads as True, so
        ''' "", "on" or any other text all give True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsCondition() As Boolean
            Get
                ' VB's = operator treats Nothing like an empty string, so a Nothing field falls
                ' through to True instead of throwing.
                If myCondition = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing normalizes the field to exactly "On" or "Off", so reading the property
                ' right afterwards returns the Boolean that was set.
                If Value = True Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same Off-versus-anything-else rule as IsCondition, over myEnable.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same mapping over myUntrustedMail. Only the exact text "Off" reads False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsUntrustedMail() As Boolean
            Get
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

        <System.Xml.Serialization.XmlIgnore()> Public Property IsAutomaticObtain() As Boolean
            Get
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

        ''' <summary>
        ''' Uses the same mapping over myPrintInfomation. The setter writes only "On" or "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsPrintInfomation() As Boolean
            Get
                If myPrintInfomation = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property

#End Region
    End Class
End Namespace
