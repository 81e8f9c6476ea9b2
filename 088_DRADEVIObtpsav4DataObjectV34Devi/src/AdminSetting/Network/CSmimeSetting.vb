' Holds S/MIME settings as text values, so XmlSerializer writes each one as a plain string under
' the type name Smime. The Is... properties in the XmlIgnore region give Boolean views over the
' same private fields. They map True to "On" and False to "Off", so code can work with either form
' and both stay in step. Copy builds a new instance field by field, and Equals compares every
' string property in turn. Any new property must be added to both methods to be carried over and
' compared.
Namespace AdminSetting.Network
    ''' <summary>
    ''' SMIME
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Smime")> _
    Public Class CSmimeSetting
        ''' <summary>
        ''' Text flag read by IsCondition. Only the exact text "Off" reads as False there, so any
        ''' other value, including "" or "off", reads as True.
        ''' </summary>
        Private myCondition As String = "Off"
        Public Property Condition() As String
            Get
                Return myCondition
            End Get
            Set(ByVal Value As String)
                myCondition = Value
            End Set
        End Property
        ''' <summary>
        ''' Uses the same "On"/"Off" text convention as Condition, with IsEnable as its Boolean
        ''' view.
        ''' </summary>
        Private myEnable As String = "Off"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "NotSign". The setter does not check the value against the three constants
        ''' below, so any text is stored as given.
        ''' </summary>
        Private mySignature As String = Signature_NotSign
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "3DES". As with Signature, any string is accepted and kept; the constants only
        ''' list the values the class itself names.
        ''' </summary>
        Private myEncryption As String = Encryption_3DES
        Public Const Encryption_RC2_40 As String = "RC2_40"
        Public Const Encryption_RC2_64 As String = "RC2_64"
        Public Const Encryption_RC2_128 As String = "RC2_128"
        Public Const Encryption_DES As String = "DES"
        Public Const Encryption_3DES As String = "3DES"
        Public Const Encryption_AES_128 As String = "AES_128"
        Public Const Encryption_AES_192 As String = "AES_192"
        Public Const Encryption_AES_256 As String = "AES_256"

        Public Property Encryption() As String
            Get
                Return myEncryption
            End Get
            Set(ByVal Value As String)
                myEncryption = Value
            End Set
        End Property
        ''' <summary>
        ''' UntrustedMail, AutomaticObtain and PrintInfomation follow the same "On"/"Off"
        ''' convention, and each has a matching Is... property.
        ''' </summary>
        Private myUntrustedMail As String = "Off"
        Public Property UntrustedMail() As String
            Get
                Return myUntrustedMail
            End Get
            Set(ByVal Value As String)
                myUntrustedMail = Value
            End Set
        End Property
        Private myAutomaticObtain As String = "Off"
        Public Property AutomaticObtain() As String
            Get
                Return myAutomaticObtain
            End Get
            Set(ByVal Value As String)
                myAutomaticObtain = Value
            End Set
        End Property
        Private myPrintInfomation As String = "Off"
        Public Property PrintInfomation() As String
            Get
                Return myPrintInfomation
            End Get
            Set(ByVal Value As String)
                myPrintInfomation = Value
            End Set
        End Property

        ''' <summary>
        ''' Parameterless constructor needed by XmlSerializer; all defaults come from the field
        ''' initializers.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copied class</returns>
        Public Function Copy() As CSmimeSetting
            Try
                ' Every property is a String, and strings are immutable, so assigning them one by
                ' one gives a copy that does not change when the source does.
                Dim obj As New CSmimeSetting()

                With obj
                    .Condition = Me.Condition
                    .Enable = Me.Enable
                    .Signature = Me.Signature
                    .Encryption = Me.Encryption
                    .UntrustedMail = Me.UntrustedMail
                    .AutomaticObtain = Me.AutomaticObtain
                    .PrintInfomation = Me.PrintInfomation
                End With

                Return obj
            Finally

            End Try

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">target instance</param>
        ''' <returns>True/False</returns>
        ''' <remarks>True - equals 
        ''' False - not equal</remarks>
        Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            Try
                With objInfo
                    ' String.Equals is ordinal and case-sensitive, so "On" and "on" count as
                    ' different here even though both read as True through the Is... properties.
                    ' OrElse stops at the first mismatch and returns False.
                    If Not Me.Condition.Equals(.Condition) OrElse _
                       Not Me.Enable.Equals(.Enable) OrElse _
                       Not Me.Signature.Equals(.Signature) OrElse _
                       Not Me.Encryption.Equals(.Encryption) OrElse _
                       Not Me.UntrustedMail.Equals(.UntrustedMail) OrElse _
                       Not Me.AutomaticObtain.Equals(.AutomaticObtain) OrElse _
                       Not Me.PrintInfomation.Equals(.PrintInfomation) _
                   Then
                        Return False
                    End If

                End With
                Return True
            Finally

            End Try


        End Function

#Region "XmlIgnore"

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML; only the Condition string is
        ''' serialized.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                ' Compares against "Off" exactly, so a stored "On", "" or any other text gives
                ' True.
                If Me.myCondition = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing normalizes the field to "On" or "Off". For example, setting True after
                ' Condition held "Yes" stores "On".
                If Value Then
                    Me.myCondition = "On"
                Else
                    Me.myCondition = "Off"
                End If
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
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
        <Xml.Serialization.XmlIgnore()> _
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
        <Xml.Serialization.XmlIgnore()> _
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
        ''' This is the last of the five flag views. Each one maps to its own backing field, and
        ''' none touches Signature or Encryption.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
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
