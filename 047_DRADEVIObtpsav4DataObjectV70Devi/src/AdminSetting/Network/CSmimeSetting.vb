' Holds the S/MIME mail security settings as strings that XmlSerializer writes under the type name
' Smime. Each on/off setting lives in one private string field shared by two properties. The
' serialized string property reads and writes it as text. An XmlIgnore Boolean Is property maps
' True to "On" and False to "Off" over the same field. Copy builds a new instance field by field
' and duplicates the nested verification strength object through its own Copy. Equals compares the
' same fields in the same order and stops at the first difference.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlTypeAttribute(TypeName:="Smime")>
    Public Class CSmimeSetting
        ''' <summary>
        ''' Values for Signature. The field starts at Signature_NotSign, and the setter accepts any
        ''' string without checking it against this set.
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

        ''' <summary>
        ''' Values for Encryption; the field starts at Encryption_3DES.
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
        ''' Values for SignatureMethod; the field starts at Sha256. The stored text is mixed case,
        ''' such as "Md5", and Equals compares with String.Equals, so the casing must match exactly.
        ''' </summary>
        Public Const SignatureMethod_MD5 As String = "Md5"
        Public Const SignatureMethod_Sha1 As String = "Sha1"
        Public Const SignatureMethod_Sha256 As String = "Sha256"

        ''' <summary>
        ''' Each on/off field starts as "Off". These strings are what XmlSerializer writes, and the
        ''' Is properties below read and write the same fields.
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
        ''' Created eagerly so Copy and Equals can call into it on a fresh instance. Assigning
        ''' Nothing through the property makes both of them throw NullReferenceException.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength

        Public Property Condition As String
            Get
                Return myCondition
            End Get
            Set(ByVal Value As String)
                myCondition = Value
            End Set
        End Property

        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Signature As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property

        Public Property SignatureMethod As String
            Get
                Return mySignatureMethod
            End Get
            Set(ByVal Value As String)
                mySignatureMethod = Value
            End Set
        End Property

        Public Property Encryption As String
            Get
                Return myEncryption
            End Get
            Set(ByVal Value As String)
                myEncryption = Value
            End Set
        End Property

        Public Property UntrustedMail As String
            Get
                Return myUntrustedMail
            End Get
            Set(ByVal Value As String)
                myUntrustedMail = Value
            End Set
        End Property

        Public Property AutomaticObtain As String
            Get
                Return myAutomaticObtain
            End Get
            Set(ByVal Value As String)
                myAutomaticObtain = Value
            End Set
        End Property

        Public Property PrintInfomation As String
            Get
                Return myPrintInfomation
            End Get
            Set(ByVal Value As String)
                myPrintInfomation = Value
            End Set
        End Property

        Public Property VerificationStrength As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor; all defaults come from the field
        ''' initializers.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Strings are immutable, so assigning them is enough to make them independent.
        ''' VerificationStrength is replaced by its own Copy so that edits to the copy's nested
        ''' object do not reach this instance.
        ''' </summary>
        Public Overloads Function Copy() As CSmimeSetting
            Dim obj As New CSmimeSetting

            obj.Condition = Me.Condition
            obj.Enable = Me.Enable
            obj.Signature = Me.Signature
            obj.SignatureMethod = Me.SignatureMethod
            obj.Encryption = Me.Encryption
            obj.UntrustedMail = Me.UntrustedMail
            obj.AutomaticObtain = Me.AutomaticObtain
            obj.PrintInfomation = Me.PrintInfomation
            obj.VerificationStrength = Me.VerificationStrength.Copy

            Return obj
        End Function

        ''' <summary>
        ''' Returns False at the first mismatch, using String.Equals, which is ordinal and
        ''' case-sensitive: "Off" and "off" differ. There is no Nothing check, so passing Nothing,
        ''' or holding Nothing in a field on this side, raises NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            Dim objTarget As CSmimeSetting = objInfo

            If Me.Condition.Equals(objTarget.Condition) = False Then Return False
            If Me.Enable.Equals(objTarget.Enable) = False Then Return False
            If Me.Signature.Equals(objTarget.Signature) = False Then Return False
            If Me.SignatureMethod.Equals(objTarget.SignatureMethod) = False Then Return False
            If Me.Encryption.Equals(objTarget.Encryption) = False Then Return False
            If Me.UntrustedMail.Equals(objTarget.UntrustedMail) = False Then Return False
            If Me.AutomaticObtain.Equals(objTarget.AutomaticObtain) = False Then Return False
            If Me.PrintInfomation.Equals(objTarget.PrintInfomation) = False Then Return False
            If Me.VerificationStrength.Equals(objTarget.VerificationStrength) = False Then Return False

            objTarget = Nothing
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps the Boolean views out of the XML, so each setting is serialized once, as
        ''' its string field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                ' Only the exact text "Off" counts as false; any other value, including "" or
                ' "Enabled", reads as True. Setting False and then True normalizes such a value to
                ' "On".
                If myCondition = "Off" Then Return False Else Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If myEnable = "Off" Then Return False Else Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean
            Get
                If myUntrustedMail = "Off" Then Return False Else Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myUntrustedMail = "On"
                Else
                    myUntrustedMail = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean
            Get
                If myAutomaticObtain = "Off" Then Return False Else Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myAutomaticObtain = "On"
                Else
                    myAutomaticObtain = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                If myPrintInfomation = "Off" Then Return False Else Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property

    End Class

End Namespace
