' Holds the administrator security settings: mostly strings, several of them Boolean or enumerated
' values kept as text, plus three nested objects. Copy builds a new instance, assigning strings
' directly and taking each nested object from its own Copy. Equals compares the same members in
' the same order and stops at the first mismatch. Helper members read text fields as Boolean;
' IsHddEncipher and IsSslCertificate also write back canonical text and are marked XmlIgnore, so
' only the string form is serialized. The string properties must stay non-Nothing for Equals to
' work.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
Public Class CSecurity
    '####################################################################################
    '#
    '#  機能   : システム処理制御 管理者設定情報 セキュリティの物理プロパティー
    '#           
    '#  備考   : 宣言 : Public Class CSecurity : End Class
    '#
    '#  修正履歴 : 2007.11.21 Ver1.3
    '#           : 2008.04.10 Ver1.5 通信文事項設定
    '#           : 2009.06.17 2009.6改造対応 Ver2.1
    '#           : 2010.06.22 2010春モデル対応(SJ-P対応) Ver 15.1 
    '#           :
    '#           :
    '####################################################################################
    Private mySecurityLevel As String = SecurityLevel_None
    ''' <summary>
    ''' Starts empty and is copied and compared like every other string member, with no special
    ''' handling.
    ''' </summary>
    Private myHddPassword As String = ""
    ''' <summary>
    ''' Defaults to the literal Mode1, while the other text settings default to a constant or the
    ''' empty string; no constant for this value is declared in this class.
    ''' </summary>
    Private myHddOverwriteErase As String = "Mode1"
    Private myHddTemporaryOverwrite As New Parameter.CHddTemporaryOverwrite
    Private myAdminSettingLevel As String = AdminSettingLevel_None
    ''' <summary>
    ''' The Boolean settings are stored as Boolean.FalseString, the text False, so the CBool reads
    ''' in IsPasswordAgreement and IsHddEncipher succeed on a fresh object.
    ''' </summary>
    Private myPasswordAgreement As String = Boolean.FalseString
    Private myHddEncipher As String = Boolean.FalseString
    ''' <summary>
    ''' Defaults to the empty string. This and CommunicationHistoryDisplay have no constants or
    ''' Boolean helper, so any text is accepted and compared as given.
    ''' </summary>
    Private myPrivateInfoDisplay As String = ""
    Private myCommunicationHistoryDisplay As String = ""
    Private myInspectLog As New Parameter.CInspectLog
    Private myHoldBoxJob As New Parameter.CHoldBoxJob
    ''' <summary>
    ''' Starts as Off, so IsSslCertificate reads False until it is set.
    ''' </summary>
    Private mySslCertificate As String = SslCertificate_OFF


    ''' <summary>
    ''' SecurityLevel has only None and High declared, but IsSerurityLevelHigh treats any value
    ''' other than exactly None as high.
    ''' </summary>
    Public Const SecurityLevel_None As String = "None"
    Public Const SecurityLevel_High As String = "High"
    Public Const AdminSettingLevel_None As String = "None"
    Public Const AdminSettingLevel_Level1 As String = "Level1"
    Public Const AdminSettingLevel_Level12 As String = "Level12"
    ''' <summary>
    ''' IsSslCertificate tests these values with =, which is case-sensitive under the default binary
    ''' comparison, so the stored text must be exactly On to read as True.
    ''' </summary>
    Public Const SslCertificate_ON As String = "On"
    Public Const SslCertificate_OFF As String = "Off"

    ' --------------------------------
    ' プロパティー
    ' --------------------------------
    Public Property SecurityLevel() As String
        Get
            Return mySecurityLevel
        End Get
        Set(ByVal Value As String)
            Me.mySecurityLevel = Value
        End Set
    End Property

    Public Property HddPassword() As String
        Get
            Return myHddPassword
        End Get
        Set(ByVal Value As String)
            Me.myHddPassword = Value
        End Set
    End Property

    Public Property HddOverwriteErase() As String
        Get
            Return myHddOverwriteErase
        End Get
        Set(ByVal Value As String)
            Me.myHddOverwriteErase = Value
        End Set
    End Property

    Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
        Get
            Return myHddTemporaryOverwrite
        End Get
        Set(ByVal Value As Parameter.CHddTemporaryOverwrite)
            Me.myHddTemporaryOverwrite = Value
        End Set
    End Property

    Public Property AdminSettingLevel() As String
        Get
            Return myAdminSettingLevel
        End Get
        Set(ByVal Value As String)
            Me.myAdminSettingLevel = Value
        End Set
    End Property

    Public Property PasswordAgreement() As String
        Get
            Return myPasswordAgreement
        End Get
        Set(ByVal Value As String)
            Me.myPasswordAgreement = Value
        End Set
    End Property
    ' -----------------------------------------------------------------
    ' HDD暗号化追加
    ' -----------------------------------------------------------------
    Public Property HddEncipher() As String
        Get
            Return myHddEncipher
        End Get
        Set(ByVal Value As String)
            Me.myHddEncipher = Value
        End Set
    End Property

    Public Property PrivateInfoDisplay() As String
        Get
            Return myPrivateInfoDisplay
        End Get
        Set(ByVal Value As String)
            Me.myPrivateInfoDisplay = Value
        End Set
    End Property

    '----------------------------------
    ' プロパティー追加 Ver1.5で追加 2008.04.10
    '----------------------------------
    Public Property CommunicationHistoryDisplay() As String
        Get
            Return myCommunicationHistoryDisplay
        End Get
        Set(ByVal Value As String)
            Me.myCommunicationHistoryDisplay = Value
        End Set
    End Property

    Public Property InspectLog() As Parameter.CInspectLog
        Get
            Return myInspectLog
        End Get
        Set(ByVal Value As Parameter.CInspectLog)
            myInspectLog = value
        End Set
    End Property

    Public Property HoldBoxJob() As Parameter.CHoldBoxJob
        Get
            Return myHoldBoxJob
        End Get
        Set(ByVal Value As Parameter.CHoldBoxJob)
            myHoldBoxJob = value
        End Set
    End Property

    ' -----------------------------------------------------------------
    ' SSL証明書追加 2011冬追加
    ' -----------------------------------------------------------------
    Public Property SslCertificate() As String
        Get
            Return mySslCertificate
        End Get
        Set(ByVal value As String)
            mySslCertificate = value
        End Set
    End Property

    ' --------------------------------------------------
    ' クローン　コピー
    ' --------------------------------------------------
    Public Function Copy() As CSecurity
        Dim info As New CSecurity

        With info
            .SecurityLevel = Me.SecurityLevel
            .HddPassword = Me.HddPassword
            .HddOverwriteErase = Me.HddOverwriteErase
            .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy()
            .AdminSettingLevel = Me.AdminSettingLevel
            .PasswordAgreement = Me.PasswordAgreement
            ' -----------------------------------------------------------------
            ' HDD暗号化追加
            ' -----------------------------------------------------------------
            .HddEncipher = Me.HddEncipher
            .PrivateInfoDisplay = Me.PrivateInfoDisplay
            .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
            .InspectLog = Me.InspectLog.Copy()
            .HoldBoxJob = Me.HoldBoxJob.Copy()
            ' -----------------------------------------------------------------
            ' SSL証明書追加 2011冬追加
            ' -----------------------------------------------------------------
            .SslCertificate = Me.SslCertificate
        End With

        Return info

    End Function

    ' --------------------------------------------------
    ' 比較
    ' --------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CSecurity) _
    As Boolean
        ' info is dereferenced without a Nothing check, and each string is compared with
        ' String.Equals, which is ordinal. A Nothing in any string property of this instance also
        ' throws NullReferenceException.
        Dim info As CSecurity = objInfo

        ' The order matches Copy. For example, an instance differing only in SslCertificate (On
        ' versus Off) passes the first eleven checks and fails on the twelfth, the last.
        If Me.SecurityLevel.Equals(info.SecurityLevel) = False Then Return False
        If Me.HddPassword.Equals(info.HddPassword) = False Then Return False
        If Me.HddOverwriteErase.Equals(info.HddOverwriteErase) = False Then Return False
        If Me.HddTemporaryOverwrite.Equals(info.HddTemporaryOverwrite) = False Then Return False
        If Me.AdminSettingLevel.Equals(info.AdminSettingLevel) = False Then Return False
        If Me.PasswordAgreement.Equals(info.PasswordAgreement) = False Then Return False
        ' -----------------------------------------------------------------
        ' HDD暗号化追加
        ' -----------------------------------------------------------------
        If Me.HddEncipher.Equals(info.HddEncipher) = False Then Return False
        If Me.PrivateInfoDisplay.Equals(info.PrivateInfoDisplay) = False Then Return False
        If Me.CommunicationHistoryDisplay.Equals(info.CommunicationHistoryDisplay) = False Then Return False
        If Me.InspectLog.Equals(info.InspectLog) = False Then Return False
        If Me.HoldBoxJob.Equals(info.HoldBoxJob) = False Then Return False
        If Me.SslCertificate.Equals(info.SslCertificate) = False Then Return False

        Return True

    End Function

    ' --------------------------------------------------
    ' 判定
    ' --------------------------------------------------
    Public Function IsSerurityLevelHigh() As Boolean
        ' Equals is called on the constant rather than on the field, so a Nothing field does not
        ' throw. A Nothing field returns True, as does the empty string or any text other than
        ' exactly None, such as none in lower case.
        If SecurityLevel_None.Equals(Me.mySecurityLevel) Then
            Return False
        End If
        Return True
    End Function

    Public Function IsPasswordAgreement() As Boolean
        ' CBool on a string accepts True or False in any letter case. Text that is neither a
        ' Boolean nor a number, such as the empty string, raises InvalidCastException.
        Return CBool(myPasswordAgreement)
    End Function

    ''' <summary>
    ''' XmlIgnore keeps this Boolean view out of the XML. The HddEncipher string property carries
    ''' the value, so it is serialized once.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsHddEncipher() As Boolean
        ' -----------------------------------------------------------------
        ' HDD暗号化追加
        ' -----------------------------------------------------------------
        Get
            ' Reads the same text that HddEncipher serializes, under the same CBool rules as
            ' IsPasswordAgreement.
            Return CBool(myHddEncipher)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr of a Boolean yields True or False, matching Boolean.TrueString and FalseString,
            ' so a value set here reads back unchanged through the getter.
            Me.myHddEncipher = CStr(Value)
        End Set
    End Property

    ' -----------------------------------------------------------------
    ' SSL証明書追加 2011冬追加
    ' -----------------------------------------------------------------
    <XmlIgnore()> _
    Public Property IsSslCertificate() As Boolean
        Get
            ' Only the exact text On reads True; Off, the empty string, Nothing or on in lower
            ' case all read False.
            If mySslCertificate = SslCertificate_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' The setter writes only the two constants, so a value set through this property
            ' always satisfies the getter's exact match.
            If Value Then
                mySslCertificate = SslCertificate_ON
            Else
                mySslCertificate = SslCertificate_OFF
            End If
        End Set
    End Property

End Class
End Namespace
