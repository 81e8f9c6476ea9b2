' Holds the S/MIME settings under a Smime element: several On/Off switches, a signature mode, an
' encryption algorithm name and a nested verification strength object. The string properties are
' what XmlSerializer writes, and the XmlIgnore Is* properties give Boolean views over the same
' fields. Copy and Equals cover the same eight properties, duplicating and comparing
' VerificationStrength through its own methods. The Boolean getters treat any value other than the
' exact text "Off" as on, which is the reverse of CNtp, where only "On" counts.
Option Strict Off
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Network

#Region "CSmimeSetting"

    ''' <summary>
    ''' This class provides storage function and display function of network for CSmimeSetting tag.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Smime")> Public Class CSmimeSetting

#Region "Variable Declare"

        ''' <summary>
        ''' Switch fields default to "Off". The Is* getters compare against that exact text, so ""
        ''' or "off" would read as on.
        ''' </summary>
        Private myCondition As String = "Off"
        Private myEnable As String = "Off"
        ''' <summary>
        ''' Defaults to the NotSign constant; the setter accepts any string.
        ''' </summary>
        Private mySignature As String = Signature_NotSign
        ''' <summary>
        ''' The default encryption is the 3DES name from the constants below.
        ''' </summary>
        Private myEncryption As String = Encryption_3DES
        Private myUntrustedMail As String = "Off"


        '2006/01/26
        Private myAutomaticObtain As String = "Off"
        '/2006/01/26

        '2006/02/14
        Private myPrintInfomation As String = "Off"
        '/2006/02/14

        '2006/02/22
        Private myVerificationStrength As New Parameter.CVerificationStrength            'Setting of verification strength
        '/2006/02/22

#End Region

#Region "Constant"

        '2006/05/11
        Public Const Signature_NotSign As String = "NotSign"
        ''' <summary>
        ''' These are the signature modes Signature may hold; Signature_NotSign is the default.
        ''' </summary>
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"
        '/2006/05/11

        Public Const Encryption_RC2_40 As String = "RC2_40"
        ''' <summary>
        ''' Encryption stores these names verbatim as text, and nothing in this class maps them to
        ''' an actual cipher.
        ''' </summary>
        Public Const Encryption_RC2_64 As String = "RC2_64"
        Public Const Encryption_RC2_128 As String = "RC2_128"
        Public Const Encryption_DES As String = "DES"
        Public Const Encryption_3DES As String = "3DES"
        Public Const Encryption_AES_128 As String = "AES_128"
        Public Const Encryption_AES_192 As String = "AES_192"
        Public Const Encryption_AES_256 As String = "AES_256"

#End Region

        'ACCESSOR FOR PROPERTIES

#Region "Accessor"

        Public Property Condition() As String                           'The status of condition of S/MIME forced.
            Get
                Return myCondition
            End Get
            Set(ByVal Value As String)
                myCondition = Value
            End Set
        End Property

        Public Property Enable() As String                        'The status of using the S/MIME function.
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        '2006/05/11
        Public Property Signature() As String                     'The sign status of using the S/MIME function.
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property
        '/2006/05/11

        Public Property Encryption() As String                 'The encryption method of the S/MIME function.
            Get
                Return myEncryption
            End Get
            Set(ByVal Value As String)
                myEncryption = Value
            End Set
        End Property

        Public Property UntrustedMail() As String              'The untrusted mail status of the S/MIME function.
            Get
                Return myUntrustedMail
            End Get
            Set(ByVal Value As String)
                myUntrustedMail = Value
            End Set
        End Property

        ' to define the S/MIME automatic obtain key and certification status (ON/OFF)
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

        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        '/2006/02/22

#End Region

        'CONSTRUCTOR

#Region "New"

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor; the field initializers supply
        ''' the defaults.
        ''' </summary>
        Public Sub New()
            MyBase.New()

        End Sub

#End Region

#Region "Function"

        ''' <summary>
        ''' Builds a new instance. The strings are immutable and can be shared, while
        ''' VerificationStrength is duplicated so that the two settings objects never share one
        ''' nested object.
        ''' </summary>
        Public Function Copy() As CSmimeSetting

            Dim objInfo As New CSmimeSetting()

            With objInfo
                .Condition = Condition
                .Enable = Enable
                .Signature = Signature
                .Encryption = Encryption
                .UntrustedMail = UntrustedMail
                .AutomaticObtain = AutomaticObtain
                .PrintInfomation = PrintInfomation

                ' Without this Copy call, both instances would point at the same
                ' CVerificationStrength, and a change through either would appear in both.
                .VerificationStrength = Me.VerificationStrength.Copy()


            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Compares the seven strings with ordinal, case-sensitive String.Equals and then the
        ''' nested object, returning False at the first difference. objInfo must not be Nothing, and
        ''' a Nothing property on this instance raises NullReferenceException when its check is
        ''' reached.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean

            With objInfo
                If Condition.Equals(.Condition) = False Then

                    Return (False)

                End If

                If Enable.Equals(.Enable) = False Then

                    Return (False)

                End If

                If Signature.Equals(.Signature) = False Then

                    Return (False)

                End If

                If Encryption.Equals(.Encryption) = False Then

                    Return (False)

                End If

                If UntrustedMail.Equals(.UntrustedMail) = False Then

                    Return (False)

                End If

                If AutomaticObtain.Equals(.AutomaticObtain) = False Then

                    Return (False)

                End If

                If PrintInfomation.Equals(.PrintInfomation) = False Then

                    Return (False)

                End If

                ' Delegates to CVerificationStrength.Equals, so that class decides equality for
                ' the nested settings.
                If VerificationStrength.Equals(.VerificationStrength) = False Then

                    Return (False)

                End If
            End With

            Return (True)

        End Function

        ''' <summary>
        ''' Only the exact text "Off" reads as False; every other value reads as True. Example:
        ''' Condition "" gives True, and so does "off". The setter writes only "On" or "Off", so a
        ''' value set here reads back the same.
        ''' </summary>
        <XmlIgnore()> Public Property IsCondition() As Boolean
            Get
                If Me.myCondition = "Off" Then

                    Return (False)

                Else

                    Return (True)

                End If

            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myCondition = "On"
                Else
                    Me.myCondition = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same rule for Enable: both "True" and "False" read as True, because only "Off"
        ''' is false.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean                        'Setting the change option.
            Get
                If myEnable = "Off" Then

                    Return (False)

                Else

                    Return (True)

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
        ''' Reads UntrustedMail by the same rule: anything but the exact text "Off" is True, and the
        ''' setter stores "On" or "Off".
        ''' </summary>
        <XmlIgnore()> Public Property IsUntrustedMail() As Boolean                 'Setting the change option.
            Get
                If myUntrustedMail = "Off" Then

                    Return (False)

                Else

                    Return (True)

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

        ''' <summary>
        ''' Reads AutomaticObtain by the same rule: anything but the exact text "Off" is True, and
        ''' the setter stores "On" or "Off".
        ''' </summary>
        <XmlIgnore()> Public Property IsAutomaticObtain() As Boolean                ' to set the S/MIME automatic obtain key and certificate status (ON/OFF)
            Get
                If myAutomaticObtain = "Off" Then

                    Return (False)

                Else

                    Return (True)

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
        ''' Reads PrintInfomation by the same rule: anything but the exact text "Off" is True, and
        ''' the setter stores "On" or "Off".
        ''' </summary>
        <XmlIgnore()> Public Property IsPrintInfomation() As Boolean                ' to set the print Infomation when sending certificate.
            Get
                If myPrintInfomation = "Off" Then

                    Return (False)

                Else

                    Return (True)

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

#End Region

End Namespace
