' Holds the security settings as mostly text values (level, HDD options, admin setting level,
' display options and an SSL certificate flag) together with three parameter objects. Copy and
' Equals cover all twelve members, calling Copy or Equals on the objects and reusing or ordinally
' comparing the strings. Helper members read some strings as Booleans. IsSerurityLevelHigh tests
' the level against "None", IsPasswordAgreement and IsHddEncipher use CBool, and IsSslCertificate
' maps "On" and "Off". The two XmlIgnore properties are views over the HddEncipher and
' SslCertificate strings, so only the strings reach the XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' No XmlType attribute is applied, so XmlSerializer uses the class name CSecurity as the type
    ''' name.
    ''' </summary>
    Public Class CSecurity

#Region "constants"
        ''' <summary>
        ''' SecurityLevel_None is the only value IsSerurityLevelHigh treats as not high;
        ''' SecurityLevel_High is not tested anywhere in this class.
        ''' </summary>
        Public Const SecurityLevel_None As String = "None"
        Public Const SecurityLevel_High As String = "High"
        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"
        ''' <summary>
        ''' IsSslCertificate writes only these two texts and returns True only when the stored value
        ''' equals SslCertificate_ON.
        ''' </summary>
        Public Const SslCertificate_ON As String = "On"
        Public Const SslCertificate_OFF As String = "Off"
#End Region

#Region "Members"
        Private mySecurityLevel As String = SecurityLevel_None
        Private myHddPassword As String = ""
        ''' <summary>
        ''' HddOverwriteErase starts from the literal "Mode1" rather than a named constant.
        ''' </summary>
        Private myHddOverwriteErase As String = "Mode1"
        Private myHddTemporaryOverwrite As New Parameter.CHddTemporaryOverwrite
        Private myAdminSettingLevel As String = AdminSettingLevel_None
        ''' <summary>
        ''' The Boolean False initializer is converted to the string "False", which CBool turns back
        ''' into False. Text such as "On" or "" would make CBool throw InvalidCastException.
        ''' </summary>
        Private myPasswordAgreement As String = False
        Private myHddEncipher As String = False
        Private myPrivateInfoDisplay As String = ""
        Private myCommunicationHistoryDisplay As String = ""
        Private myInspectLog As New Parameter.CInspectLog
        Private myHoldBoxJob As New Parameter.CHoldBoxJob
        ''' <summary>
        ''' The certificate flag defaults to "Off", so IsSslCertificate is False for a new object.
        ''' </summary>
        Private mySslCertificate As String = SslCertificate_OFF

#End Region
#Region "Propaties"
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
        End Property
        Public Property HddPassword() As String
            Get
                Return myHddPassword
            End Get
            Set(ByVal value As String)
                myHddPassword = value
            End Set
        End Property

        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal value As String)
                myHddOverwriteErase = value
            End Set
        End Property

        Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal value As Parameter.CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = value
            End Set
        End Property

        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal value As String)
                myAdminSettingLevel = value
            End Set
        End Property
        Public Property PasswordAgreement() As String
            Get
                Return myPasswordAgreement
            End Get
            Set(ByVal value As String)
                myPasswordAgreement = value
            End Set
        End Property
        Public Property HddEncipher() As String
            Get
                Return myHddEncipher
            End Get
            Set(ByVal value As String)
                myHddEncipher = value
            End Set
        End Property

        Public Property PrivateInfoDisplay() As String
            Get
                Return myPrivateInfoDisplay
            End Get
            Set(ByVal value As String)
                myPrivateInfoDisplay = value
            End Set
        End Property
        Public Property CommunicationHistoryDisplay() As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(ByVal value As String)
                myCommunicationHistoryDisplay = value
            End Set
        End Property
        Public Property InspectLog() As Parameter.CInspectLog
            Get
                Return myInspectLog
            End Get
            Set(ByVal value As Parameter.CInspectLog)
                myInspectLog = value
            End Set
        End Property
        Public Property HoldBoxJob() As Parameter.CHoldBoxJob
            Get
                Return myHoldBoxJob
            End Get
            Set(ByVal value As Parameter.CHoldBoxJob)
                myHoldBoxJob = value
            End Set
        End Property
        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(ByVal value As String)
                mySslCertificate = value
            End Set
        End Property
#End Region

#Region "Public Method"
        ''' <summary>
        ''' オブジェクトの内容をコピーする
        ''' </summary>
        ''' <returns>コピーされた値をかえす</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSecurity
            ' Every member is reassigned on the new instance: the three parameter objects through
            ' their Copy, and the strings, HddPassword included, directly.
            Dim objCopy As New CSecurity
            With objCopy
                .SecurityLevel = SecurityLevel
                .HddPassword = HddPassword
                .HddOverwriteErase = HddOverwriteErase
                .HddTemporaryOverwrite = HddTemporaryOverwrite.Copy
                .AdminSettingLevel = AdminSettingLevel
                .PasswordAgreement = PasswordAgreement
                .HddEncipher = HddEncipher
                .PrivateInfoDisplay = PrivateInfoDisplay
                .CommunicationHistoryDisplay = CommunicationHistoryDisplay
                .InspectLog = InspectLog.Copy
                .HoldBoxJob = HoldBoxJob.Copy
                .SslCertificate = SslCertificate
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較した結果を返す</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' objInfo and every member on this side must be non-Nothing. Strings compare
            ' ordinally, so a PasswordAgreement of "false" differs from "False" here, even though
            ' CBool reads both as False.
            With objInfo
                If Me.SecurityLevel.Equals(.SecurityLevel) = False Then Return False
                If Me.HddPassword.Equals(.HddPassword) = False Then Return False
                If Me.HddOverwriteErase.Equals(.HddOverwriteErase) = False Then Return False
                If Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) = False Then Return False
                If Me.AdminSettingLevel.Equals(.AdminSettingLevel) = False Then Return False
                If Me.PasswordAgreement.Equals(.PasswordAgreement) = False Then Return False
                If Me.HddEncipher.Equals(.HddEncipher) = False Then Return False
                If Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) = False Then Return False
                If Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) = False Then Return False
                If Me.InspectLog.Equals(.InspectLog) = False Then Return False
                If Me.HoldBoxJob.Equals(.HoldBoxJob) = False Then Return False
                If Me.SslCertificate.Equals(.SslCertificate) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Method"

        Public Function IsSerurityLevelHigh() As Boolean
            ' Equals is called on the constant, so a Nothing level does not throw: it is not equal
            ' to "None" and the method returns True. Only the exact text "None" gives False, while
            ' "none", "" and "High" all give True.
            If SecurityLevel_None.Equals(mySecurityLevel) = True Then
                Return False
            End If

            Return True
        End Function

        Public Function IsPasswordAgreement() As Boolean
            ' CBool accepts "True" or "False" in any case and numeric text such as "0" or "1";
            ' other text throws InvalidCastException.
            Return CBool(myPasswordAgreement)
        End Function
#End Region

#Region "XmlIgnoreMember"
        <XmlIgnore()> Public Property IsHddEncipher() As Boolean
            Get
                ' Reads the same string that HddEncipher serializes, so the getter fails on text
                ' that CBool cannot parse.
                Return CBool(myHddEncipher)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean yields "True" or "False", so a value set here reads back
                ' unchanged and reaches the XML through HddEncipher.
                myHddEncipher = CStr(value)
            End Set
        End Property

        <XmlIgnore()> Public Property IsSslCertificate() As Boolean
            Get
                ' The VB = operator treats a Nothing string as empty, so a Nothing field returns
                ' False rather than throwing.
                If Me.mySslCertificate = SslCertificate_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only one of the two constants, replacing whatever text the
                ' field held before.
                If True = value Then
                    Me.mySslCertificate = SslCertificate_ON
                Else
                    Me.mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
