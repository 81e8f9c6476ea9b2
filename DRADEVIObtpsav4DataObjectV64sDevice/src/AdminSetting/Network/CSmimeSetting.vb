' Stores a set of mail signature and encryption options as plain strings so XmlSerializer can read
' and write them under the type name Smime. Flags are kept as the text "On" or "Off", and the
' choice fields take the values of the public constants. The Is* properties are Boolean views over
' the same private fields and are not serialized themselves. Copy and Equals visit all nine
' serialized properties in the same order and hand the nested verification-strength object to its
' own Copy and Equals, so a new property has to be added to both to be cloned and compared.
Imports DRADEVIO.bt.psa.v4

Namespace AdminSetting.Network
    ''' <summary>
    ''' The XML type name is Smime rather than the class name, so serialized documents keep that
    ''' name even if the class is renamed.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Smime")> _
    Public Class CSmimeSetting
        ''' <summary>
        ''' Accepted text for Signature; the field below defaults to NotSign. The setter does not
        ''' check values, so any string is stored and compared exactly as given.
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"                            ' Signature : NotSign
        Public Const Signature_Sign As String = "Sign"                                  ' Signature : Sign
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"        ' Signature : SelectWhenSending
        ''' <summary>
        ''' Accepted text for Encryption, written with underscores where the trailing comments show
        ''' hyphens; the field defaults to 3DES.
        ''' </summary>
        Public Const Encryption_RC2_40 As String = "RC2_40"                             ' Encryption : RC2-40
        Public Const Encryption_RC2_64 As String = "RC2_64"                             ' Encryption : RC2-64
        Public Const Encryption_RC2_128 As String = "RC2_128"                           ' Encryption : RC2-128
        Public Const Encryption_DES As String = "DES"                                   ' Encryption : DES
        Public Const Encryption_3DES As String = "3DES"                                 ' Encryption : 3DES
        Public Const Encryption_AES_128 As String = "AES_128"                           ' Encryption : AES-128
        Public Const Encryption_AES_192 As String = "AES_192"                           ' Encryption : AES-192
        Public Const Encryption_AES_256 As String = "AES_256"                           ' Encryption : AES-256
        ''' <summary>
        ''' Accepted text for SignatureMethod. The mixed case (Md5, Sha1, Sha256) matters because
        ''' Equals compares strings exactly. The default is Sha256.
        ''' </summary>
        Public Const SignatureMethod_MD5 As String = "Md5"                              ' SignatureMethod : MD5
        Public Const SignatureMethod_Sha1 As String = "Sha1"                            ' SignatureMethod : SHA1
        Public Const SignatureMethod_Sha256 As String = "Sha256"                        ' SignatureMethod : SHA256
        ''' <summary>
        ''' Every flag field starts as "Off", so a new object reads False through each Is* property
        ''' and serializes with all flags off.
        ''' </summary>
        Private myCondition As String = "Off"
        Private myEnable As String = "Off"
        Private mySignature As String = Signature_NotSign
        Private mySignatureMethod As String = SignatureMethod_Sha256
        Private myEncryption As String = Encryption_3DES
        Private myUntrustedMail As String = "Off"
        Private myAutomaticObtain As String = "Off"
        Private myPrintInfomation As String = "Off"
        ''' <summary>
        ''' Created eagerly so that Copy and Equals can call its members on a freshly built object.
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>
        ''' Raw text behind IsCondition. Assigning here skips the On/Off normalisation that the
        ''' Boolean setter applies, so text such as "on" is stored unchanged.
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
        ''' <summary>
        ''' Holds one of the Signature_ constant values. No Boolean view exists for this field or
        ''' for SignatureMethod and Encryption.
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
        ''' The setter keeps the caller's instance, so both objects then share it; Copy is the way
        ''' to get an independent one.
        ''' </summary>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        ''' <summary>
        ''' Builds a new object property by property. Assigning the strings is enough because
        ''' strings are immutable, while the nested object is duplicated so that changes to the
        ''' clone do not reach this instance.
        ''' </summary>
        Public Function Copy() As CSmimeSetting
            Dim objInfo As New CSmimeSetting()
            With objInfo
                .Condition = Me.Condition
                .Enable = Me.Enable
                .Signature = Me.Signature
                .SignatureMethod = Me.SignatureMethod
                .Encryption = Me.Encryption
                .UntrustedMail = Me.UntrustedMail
                .AutomaticObtain = Me.AutomaticObtain
                .PrintInfomation = Me.PrintInfomation
                ' Duplicated through its own Copy rather than assigned, so the clone does not
                ' share this object.
                .VerificationStrength = Me.VerificationStrength.Copy()
            End With
            Return (objInfo)
        End Function
        ''' <summary>
        ''' Returns False at the first property that differs and True only when all nine match. The
        ''' parameter and each of this object's string properties must not be Nothing, because
        ''' members are called on them. This is a separate overload, not an override of
        ''' Object.Equals(Object).
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            With objInfo
                ' String.Equals is an exact, case-sensitive comparison, so "on" and "On" count as
                ' different here even though IsCondition reads both as True.
                If Me.Condition.Equals(.Condition) = False Then
                    Return (False)
                End If
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.Signature.Equals(.Signature) = False Then
                    Return (False)
                End If
                If Me.SignatureMethod.Equals(.SignatureMethod) = False Then
                    Return (False)
                End If
                If Me.Encryption.Equals(.Encryption) = False Then
                    Return (False)
                End If
                If Me.UntrustedMail.Equals(.UntrustedMail) = False Then
                    Return (False)
                End If
                If Me.AutomaticObtain.Equals(.AutomaticObtain) = False Then
                    Return (False)
                End If
                If Me.PrintInfomation.Equals(.PrintInfomation) = False Then
                    Return (False)
                End If
                ' Equality of the nested object is decided entirely by its own Equals method.
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#Region "Property Name (Boolean)"
        ''' <summary>
        ''' The getter tests only for the exact text "Off". "On", an empty string, Nothing (which VB
        ''' string comparison treats as empty) or any other text all read as True. The setter writes
        ''' only "On" or "Off", so assigning through this property normalises the field. XmlIgnore
        ''' keeps the value from being written twice.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsCondition() As Boolean
            Get
                If (myCondition = "Off") Then
                    Return (False)
                End If
                Return (True)
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same rule over myEnable: for example, Enable = "Yes" reads as True here, and IsEnable =
        ''' False stores "Off".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                If (myEnable = "Off") Then
                    Return (False)
                End If
                Return (True)
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same rule over myUntrustedMail: only the exact text "Off" reads as False.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsUntrustedMail() As Boolean
            Get
                If (myUntrustedMail = "Off") Then
                    Return (False)
                End If
                Return (True)
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    myUntrustedMail = "On"
                Else
                    myUntrustedMail = "Off"
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same rule over myAutomaticObtain. Setting True always writes "On", whatever text was
        ''' there before.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsAutomaticObtain() As Boolean
            Get
                If (myAutomaticObtain = "Off") Then
                    Return (False)
                End If
                Return (True)
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    myAutomaticObtain = "On"
                Else
                    myAutomaticObtain = "Off"
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same rule over myPrintInfomation. The property name is spelled as it is serialized, so
        ''' renaming it would change the XML.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsPrintInfomation() As Boolean
            Get
                If (myPrintInfomation = "Off") Then
                    Return (False)
                End If
                Return (True)
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
