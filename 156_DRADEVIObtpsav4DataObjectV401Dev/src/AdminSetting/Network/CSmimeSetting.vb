' Holds mail-security settings under XML type name "Smime": On/Off text flags, signature and
' encryption choices, and a nested strength object. Five flags each have a Boolean Is* companion
' marked XmlIgnore, so XML carries only the text while code can work with True/False. The
' companions read and write the same backing fields, so a change through either view shows in the
' other at once. Copy and the typed Equals cover the eight serialized members and leave the Is*
' views out, since those hold no state of their own.
Namespace AdminSetting.Network

    ''' <summary>
    ''' クラス名:SmimeSetting<br/>
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>2012/04/01 8th Integration Add</history>
    <Xml.Serialization.XmlType(TypeName:="Smime")> _
     Public Class CSmimeSetting

#Region "Property"

        ''' <summary>
        ''' Flags in this class use the text "On"/"Off", not "True"/"False" as in CSnmp, and every
        ''' flag starts as "Off".
        ''' </summary>
        Private myCondition As String = "Off"
        ''' <summary>Condition</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Condition() As String
            Get
                Return myCondition
            End Get
            Set(ByVal Value As String)
                myCondition = Value
            End Set
        End Property

        ''' <summary>
        ''' Enable and Condition are separate flags with separate Is* views; nothing here makes one
        ''' depend on the other.
        ''' </summary>
        Private myEnable As String = "Off"
        ''' <summary>Enable</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Converting a String constant to String yields the constant itself, so the default is
        ''' "NotSign". The Signature_ constants give three named spellings.
        ''' </summary>
        Private mySignature As String = CType(Signature_NotSign, String)
        ''' <summary>Signature</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property

        ''' <summary>
        ''' The default is "3DES". The Encryption_ constants name eight algorithm spellings, but the
        ''' setter stores any text, and such a value passes through Copy and Equals unchanged.
        ''' </summary>
        Private myEncryption As String = CType(Encryption_3DES, String)
        ''' <summary>Encryption</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Encryption() As String
            Get
                Return myEncryption
            End Get
            Set(ByVal Value As String)
                myEncryption = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "Off", which IsUntrustedMail reads as False until something else is stored.
        ''' </summary>
        Private myUntrustedMail As String = "Off"
        ''' <summary>UntrustedMail</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property UntrustedMail() As String
            Get
                Return myUntrustedMail
            End Get
            Set(ByVal Value As String)
                myUntrustedMail = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "Off", so IsAutomaticObtain reads False on a new object.
        ''' </summary>
        Private myAutomaticObtain As String = "Off"
        ''' <summary>AutomaticObtain</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property AutomaticObtain() As String
            Get
                Return myAutomaticObtain
            End Get
            Set(ByVal Value As String)
                myAutomaticObtain = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "Off"; the property keeps the spelling PrintInfomation, which is also the XML
        ''' element name XmlSerializer uses by default.
        ''' </summary>
        Private myPrintInfomation As String = "Off"
        ''' <summary>PrintInfomation</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property PrintInfomation() As String
            Get
                Return myPrintInfomation
            End Get
            Set(ByVal Value As String)
                myPrintInfomation = Value
            End Set
        End Property

        ''' <summary>
        ''' Never Nothing on a new object. Copy and Equals rely on that when they call members on
        ''' it.
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>cipher suites(Encryption Strength)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

#End Region


        ''' <summary>Signature_NotSign</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Signature_NotSign As String = "NotSign"

        ''' <summary>Signature_Sign</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Signature_Sign As String = "Sign"

        ''' <summary>Signature_SelectWhenSending</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

        ''' <summary>Encryption_RC2_40</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Encryption_RC2_40 As String = "RC2_40"

        ''' <summary>Encryption_RC2_64</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Encryption_RC2_64 As String = "RC2_64"

        ''' <summary>Encryption_RC2_128</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Encryption_RC2_128 As String = "RC2_128"

        ''' <summary>Encryption_DES</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Encryption_DES As String = "DES"

        ''' <summary>Encryption_3DES</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Encryption_3DES As String = "3DES"

        ''' <summary>Encryption_AES_128</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Encryption_AES_128 As String = "AES_128"

        ''' <summary>Encryption_AES_192</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Encryption_AES_192 As String = "AES_192"

        ''' <summary>Encryption_AES_256</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Encryption_AES_256 As String = "AES_256"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' CSmimeSettingオブジェクトのコピー
        ''' </summary>
        ''' <returns>CSmimeSettingオブジェクト</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Function Copy() As CSmimeSetting
            ' Starts from a fresh instance, so any member not assigned below would keep its
            ' default instead of this object's value. The flags are copied as raw text, keeping
            ' the exact stored spelling rather than a normalized On/Off.
            Dim objInfo As New CSmimeSetting

            With objInfo
                .Condition = Me.Condition
                .Enable = Me.Enable
                .Signature = Me.Signature
                .Encryption = Me.Encryption
                .UntrustedMail = Me.UntrustedMail
                .AutomaticObtain = Me.AutomaticObtain
                .PrintInfomation = Me.PrintInfomation
                ' Takes the object returned by VerificationStrength.Copy instead of sharing this
                ' instance's reference.
                .VerificationStrength = Me.VerificationStrength.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CSmimeSettingオブジェクトの内容が等しいかを返す
        ''' </summary>
        ''' <param name="objInfo">比較対象のCSmimeSettingオブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Overloads Function Equals(ByVal objInfo As CSmimeSetting) As Boolean

            With objInfo
                ' Compares raw text, not the Is* views. Enable "Yes" and Enable "On" both read as
                ' IsEnable = True, yet they make this method return False. objInfo must not be
                ' Nothing.
                If Not Condition.Equals(.Condition) Then Return False

                If Not Enable.Equals(.Enable) Then Return False

                If Not Signature.Equals(.Signature) Then Return False

                If Not Encryption.Equals(.Encryption) Then Return False

                If Not UntrustedMail.Equals(.UntrustedMail) Then Return False

                If Not AutomaticObtain.Equals(.AutomaticObtain) Then Return False

                If Not PrintInfomation.Equals(.PrintInfomation) Then Return False

                ' The strength object is compared with its own Equals, after all seven strings
                ' have matched; how deep that goes depends on that type.
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False

            End With

            ' Reached only when all eight members matched.
            Return True
        End Function

        ''' <summary>
        ''' Condition は　ON か OFF か？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsCondition() As Boolean
            Get
                ' Only the exact text "Off" reads as False; any other value, including "" and
                ' "On", reads as True.
                If myCondition = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the canonical "On" or "Off", so setting through this view replaces any
                ' other spelling Condition held before.
                If Value = True Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Enable は　ON か OFF か？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rule as IsCondition: False only for "Off", so a value such as "Enabled"
                ' counts as on.
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' True stores "On" and False stores "Off". Equals then compares that text against
                ' the other object's Enable.
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' UntrustedMail は　ON か OFF か？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean
            Get
                ' Reads True for anything but "Off". For example, UntrustedMail = "" gives True.
                If myUntrustedMail = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through this view replaces the backing text with "On" or "Off".
                If Value = True Then
                    myUntrustedMail = "On"
                Else
                    myUntrustedMail = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' AutomaticObtain は　ON か OFF か？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean
            Get
                ' False only for the exact text "Off".
                If myAutomaticObtain = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "On" or "Off", which Copy and Equals then handle as plain text.
                If Value = True Then
                    myAutomaticObtain = "On"
                Else
                    myAutomaticObtain = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' PrintInfomation は　ON か OFF か？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean
            Get
                ' False only for "Off"; a new object reads False because the field starts as
                ' "Off".
                If myPrintInfomation = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "On" or "Off" in the same backing field that the PrintInfomation property
                ' serializes.
                If Value = True Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property

    End Class

End Namespace
