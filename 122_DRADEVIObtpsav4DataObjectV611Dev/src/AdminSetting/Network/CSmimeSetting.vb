' Holds one S/MIME configuration as XML-serializable text fields plus a nested
' verification-strength object, and can copy and compare it field by field. Each switch is stored
' as the text "On" or "Off", so the XML carries text. The XmlIgnore'd Is* properties give callers
' a Boolean view that reads and writes the same backing fields. Signature, signature method and
' encryption take their text from the public constants. The constructor seeds every field, so an
' object made by New, including one the XML serializer creates before filling in properties,
' starts with no Nothing field. Copy and Equals walk the same list of fields, so a new field must
' be added to the constructor, both methods and, if it is a switch, a matching Is* property.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' The XML type name is "Smime" rather than the class name, so serialized data refers to this
    ''' type by that name.
    ''' </summary>
    <System.Xml.Serialization.XmlType("Smime")> _
    Public Class CSmimeSetting

#Region " Constructor "
        ''' <summary>
        ''' Defaults are every switch off, no signing, SHA-256 as the signature method and 3DES as
        ''' the cipher. The verification strength gets its own new object, because Copy and Equals
        ''' dereference it without a null check.
        ''' </summary>
        Public Sub New()
            Me.myCondition = "Off"

            Me.myEnable = "Off"

            Me.mySignature = Me.Signature_NotSign
            Me.mySignatureMethod = Me.SignatureMethod_Sha256
            Me.myEncryption = Me.Encryption_3DES
            Me.myUntrustedMail = "Off"
            Me.myAutomaticObtain = "Off"
            Me.myPrintInfomation = "Off"
            Me.myVerificationStrength = New CVerificationStrength
        End Sub
#End Region


#Region " Constant "
        ''' <summary>
        ''' Texts for Signature. The setter does not check them, so any string can be stored and
        ''' will be serialized as it is.
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"
        ''' <summary>
        ''' Texts for Encryption, from 40-bit RC2 up to 256-bit AES, stored verbatim in the XML.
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
        ''' Texts for SignatureMethod. Note the mixed case ("Md5", "Sha256"): Equals compares
        ''' case-sensitively, so stored values must match these spellings exactly to compare equal
        ''' with a default object.
        ''' </summary>
        Public Const SignatureMethod_MD5 As String = "Md5"
        Public Const SignatureMethod_Sha1 As String = "Sha1"
        Public Const SignatureMethod_Sha256 As String = "Sha256"
#End Region

#Region " Member "
        ''' <summary>
        ''' Backing fields. Five of them are On/Off switches shared between the serialized string
        ''' properties and the Boolean Is* properties, so writing either view changes the other.
        ''' </summary>
        Private myCondition As String
        Private myEnable As String
        Private mySignature As String
        Private mySignatureMethod As String
        Private myEncryption As String
        Private myUntrustedMail As String
        Private myAutomaticObtain As String
        Private myPrintInfomation As String
        ''' <summary>
        ''' The only non-string member. Copy and Equals delegate to its own Copy and Equals.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength
#End Region

#Region "Properties"

        ''' <summary>
        ''' Plain pass-through with no validation. Writing "on" or "" here makes IsCondition read
        ''' True, because only "Off" counts as off.
        ''' </summary>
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

        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' Builds a new object from constructor defaults and then overwrites every field. String
        ''' fields are assigned directly, and the verification strength is replaced by the result of
        ''' its own Copy rather than shared by reference.
        ''' </summary>
        Public Function Copy() As CSmimeSetting
            Dim objInfo As New CSmimeSetting
            With objInfo
                .Condition = Me.Condition
                .Enable = Me.Enable

                .Signature = Me.Signature
                .SignatureMethod = Me.SignatureMethod
                .Encryption = Me.Encryption
                .UntrustedMail = Me.UntrustedMail
                .AutomaticObtain = Me.AutomaticObtain
                .PrintInfomation = Me.PrintInfomation
                ' Throws NullReferenceException if VerificationStrength has been set to Nothing.
                .VerificationStrength = Me.VerificationStrength.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares field by field with String.Equals, which is ordinal and case-sensitive, and
        ''' returns False at the first difference; "Off" and "off" therefore differ. objInfo must
        ''' not be Nothing, and neither object may hold a Nothing field, or the With block or an
        ''' .Equals call throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            With objInfo
                If Me.Condition.Equals(.Condition) = False Then Return False
                If Me.Enable.Equals(.Enable) = False Then Return False

                If Me.Signature.Equals(.Signature) = False Then Return False
                If Me.SignatureMethod.Equals(.SignatureMethod) = False Then Return False
                If Me.Encryption.Equals(.Encryption) = False Then Return False
                If Me.UntrustedMail.Equals(.UntrustedMail) = False Then Return False
                If Me.AutomaticObtain.Equals(.AutomaticObtain) = False Then Return False
                If Me.PrintInfomation.Equals(.PrintInfomation) = False Then Return False
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Logic"
        ''' <summary>
        ''' The getter treats only the text "Off" as False; any other text, including "On", "" or
        ''' Nothing, reads as True. The setter writes only "On" or "Off". XmlIgnore keeps this
        ''' Boolean out of the XML, so only Condition is serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                If Me.myCondition = "Off" Then Return False
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myCondition = "On"
                Else
                    Me.myCondition = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same rule as IsCondition, applied to Enable: only "Off" reads False, and the setter
        ''' writes "On" or "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If Me.myEnable = "Off" Then Return False
                Return True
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
        ''' Same "Off"-only rule for the untrusted-mail switch.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean
            Get
                If Me.myUntrustedMail = "Off" Then Return False
                Return True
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
        ''' Same "Off"-only rule for the automatic-obtain switch.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean
            Get
                If Me.myAutomaticObtain = "Off" Then Return False
                Return True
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
        ''' Same "Off"-only rule for the print-information switch.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                If Me.myPrintInfomation = "Off" Then Return False
                Return True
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
