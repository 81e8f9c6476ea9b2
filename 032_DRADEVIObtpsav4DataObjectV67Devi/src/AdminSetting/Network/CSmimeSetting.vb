' Holds S/MIME mail settings as XML-serializable text fields under the type name Smime: on/off
' switches, a signing choice, a signature hash, a cipher and a nested verification-strength
' object. The constructor fills every field, so a new object is complete and the Boolean wrappers
' never see Nothing. Copy and Equals both walk the same field list, so a new field must be added
' to the constructor, Copy and Equals together. The five Is* properties are kept out of the XML
' and map True/False onto the stored On/Off texts.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="Smime")> _
    Public Class CSmimeSetting
        ''' <summary>
        ''' Condition, Enable, UntrustedMail, AutomaticObtain and PrintInfomation hold On/Off texts,
        ''' and each has a matching Is* wrapper further down.
        ''' </summary>
        Private myCondition As String
        Private myEnable As String
        Private mySignature As String

        ''' <summary>
        ''' SignatureMethod and Encryption have no Boolean wrapper and accept any text; the
        ''' constants below list the choices the class itself names.
        ''' </summary>
        Private mySignatureMethod As String
        Private myEncryption As String
        Private myUntrustedMail As String
        Private myAutomaticObtain As String
        Private myPrintInfomation As String

        Private myVerificationStrength As CVerificationStrength


        ''' <summary>
        ''' Signature takes one of three texts, so it cannot go through an On/Off wrapper the way
        ''' the switches do.
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

        ''' <summary>
        ''' Cipher choices; the constructor defaults to Encryption_3DES.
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
        ''' Hash choices; the constructor defaults to SignatureMethod_Sha256. The texts are mixed
        ''' case and Equals compares them ordinally, so "MD5" would not match Md5.
        ''' </summary>
        Public Const SignatureMethod_MD5 As String = "Md5"
        Public Const SignatureMethod_Sha1 As String = "Sha1"
        Public Const SignatureMethod_Sha256 As String = "Sha256"

        Public Property Condition() As String
            Get
                Return Me.myCondition
            End Get
            Set(ByVal Value As String)
                Me.myCondition = Value
            End Set
        End Property
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get

            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Signature() As String
            Get
                Return Me.mySignature
            End Get
            Set(ByVal Value As String)
                Me.mySignature = Value
            End Set
        End Property
        Public Property SignatureMethod() As String
            Get
                Return Me.mySignatureMethod
            End Get
            Set(ByVal Value As String)
                Me.mySignatureMethod = Value
            End Set
        End Property
        Public Property Encryption() As String
            Get
                Return Me.myEncryption
            End Get
            Set(ByVal Value As String)
                Me.myEncryption = Value
            End Set
        End Property

        Public Property UntrustedMail() As String
            Get
                Return Me.myUntrustedMail
            End Get
            Set(ByVal Value As String)
                Me.myUntrustedMail = Value
            End Set
        End Property
        Public Property AutomaticObtain() As String

            Get
                Return Me.myAutomaticObtain
            End Get
            Set(ByVal Value As String)
                Me.myAutomaticObtain = Value
            End Set
        End Property
        Public Property PrintInfomation() As String
            Get
                Return Me.myPrintInfomation
            End Get
            Set(ByVal Value As String)
                Me.myPrintInfomation = Value
            End Set
        End Property
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                Me.myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' Every switch starts as "Off", so every Is* property reads false on a new object, and
        ''' XmlSerializer can use this parameterless constructor before it overwrites fields from
        ''' the XML.
        ''' </summary>
        Public Sub New()
            myCondition = "Off"
            myEnable = "Off"
            mySignature = Signature_NotSign
            mySignatureMethod = SignatureMethod_Sha256
            myEncryption = Encryption_3DES
            myUntrustedMail = "Off"
            myAutomaticObtain = "Off"
            myPrintInfomation = "Off"
            myVerificationStrength = New CVerificationStrength
        End Sub
        ''' <summary>
        ''' Strings are copied as references, which is harmless because .NET strings are immutable;
        ''' VerificationStrength goes through its own Copy, and a Nothing value there throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CSmimeSetting
            Dim objCopy As New CSmimeSetting
            With objCopy
                .Condition = Me.Condition
                .Enable = Me.Enable
                .Signature = Me.Signature

                .SignatureMethod = Me.SignatureMethod
                .Encryption = Me.Encryption
                .UntrustedMail = Me.UntrustedMail
                .AutomaticObtain = Me.AutomaticObtain
                .PrintInfomation = Me.PrintInfomation
                .VerificationStrength = Me.VerificationStrength.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Compares each field with ordinal, case-sensitive String.Equals and returns False at the
        ''' first mismatch, then relies on the nested Equals for VerificationStrength. As an
        ''' Overloads method, it is chosen only for arguments typed CSmimeSetting, and a Nothing
        ''' argument throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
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
            Return True
        End Function
        ''' <summary>
        ''' XmlIgnore keeps these Boolean views out of the XML, so each switch is stored once, as
        ''' text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                ' Only the exact text "Off" reads false; "On", "off" or any other text reads true.
                ' Example: after IsCondition = False, the field holds "Off" and this returns
                ' False.
                If Me.myCondition = "Off" Then Return False
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only "On" or "Off", so a get after a set returns the value
                ' that was set.
                If Value Then
                    Me.myCondition = "On"
                Else
                    Me.myCondition = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' IsEnable follows the same rule; Condition and Enable are separate fields, so one
                ' can read true while the other reads false.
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

        <XmlIgnore()> _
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

        <XmlIgnore()> _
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
        <XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                ' Follows the same rule as the other switches: only the exact text "Off" reads
                ' false.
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

    End Class
End Namespace
