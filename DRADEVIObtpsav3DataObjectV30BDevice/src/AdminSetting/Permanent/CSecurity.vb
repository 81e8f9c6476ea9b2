' Holds the security section of the permanent admin settings. It has string codes for the security
' and admin-setting levels, HDD password, erase and encryption values, two display flags, and
' three nested objects for temporary overwrite, inspection log and hold-box jobs. Boolean-like
' settings are kept as the strings "True" or "False", and helper members read them back as
' Boolean. Copy and Equals cover the eleven fields in the member-variable block, and Equals stops
' at the first difference. Two auto-implemented properties hold the security mode and the minimum
' password length, and IsPkiMode derives a flag from the mode.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Security管理設定格納クラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
Public Class CSecurity

    ''' <summary>
    ''' The fields default to SecurityLevel_None and AdminSettingLevel_None. The setters do not
    ''' validate, so any other string is stored and compared as given.
    ''' </summary>
    Public Const SecurityLevel_None As String = "None"
    Public Const SecurityLevel_High As String = "High"
    Public Const AdminSettingLevel_None As String = "None"
    Public Const AdminSettingLevel_Level1 As String = "Level1"
    Public Const AdminSettingLevel_Level12 As String = "Level12"
    '-----------------------------------------------------------------------------
    ' メンバ変数
    '-----------------------------------------------------------------------------
    ''' <summary> SecurityLevel </summary>
    Private mySecurityLevel As String = SecurityLevel_None
    ''' <summary> Hddパスワード </summary>
    Private myHddPassword As String = ""
    ''' <summary> Hdd全領域上書き消去1 </summary>
    Private myHddOverwriteErase As String = "Mode1"
    ''' <summary> HDD一時上書き消去機能 </summary>
    Private myHddTemporaryOverwrite As New Parameter.CHddTemporaryOverwrite
    ''' <summary> 管理者設定許可レベル </summary>
    Private myAdminSettingLevel As String = AdminSettingLevel_None
    ''' <summary> パスワード合意 </summary>
    Private myPasswordAgreement As String = CType(False, String)
    ''' <summary> HDD暗号化 </summary>
    Private myHddEncipher As String = CType(False, String)
    ''' <summary> 個人情報表示 </summary>
    Private myPrivateInfoDisplay As String = ""
    ''' <summary> 通信履歴表示 </summary>
    Private myCommunicationHistoryDisplay As String = ""
    ''' <summary> 検査ログ </summary>
    Private myInspectLog As New Parameter.CInspectLog
    ''' <summary> 保留ボックス内の取り扱い </summary>
    Private myHoldBoxJob As New Parameter.CHoldBoxJob

    '-----------------------------------------------------------------------------
    ' プロパティ
    '-----------------------------------------------------------------------------
    ''' <summary> SecurityLevel </summary>
    Public Property SecurityLevel() As String
        Get
            Return mySecurityLevel
        End Get
        Set(ByVal value As String)
            mySecurityLevel = value
        End Set
    End Property
    ''' <summary> Hddパスワード </summary>
    Public Property HddPassword() As String
        Get
            Return myHddPassword
        End Get
        Set(ByVal value As String)
            myHddPassword = value
        End Set
    End Property
    ''' <summary> Hdd全領域上書き消去1 </summary>
    Public Property HddOverwriteErase() As String
        Get
            Return myHddOverwriteErase
        End Get
        Set(ByVal value As String)
            myHddOverwriteErase = value
        End Set
    End Property
    ''' <summary> HDD一時上書き消去機能 </summary>
    Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
        Get
            Return myHddTemporaryOverwrite
        End Get
        Set(ByVal value As Parameter.CHddTemporaryOverwrite)
            myHddTemporaryOverwrite = value
        End Set
    End Property
    ''' <summary> 管理者設定許可レベル </summary>
    Public Property AdminSettingLevel() As String
        Get
            Return myAdminSettingLevel
        End Get
        Set(ByVal value As String)
            myAdminSettingLevel = value
        End Set
    End Property
    ''' <summary> パスワード合意 </summary>
    Public Property PasswordAgreement() As String
        Get
            Return myPasswordAgreement
        End Get
        Set(ByVal value As String)
            myPasswordAgreement = value
        End Set
    End Property
    ''' <summary> HDD暗号化 </summary>
    Public Property HddEncipher() As String
        Get
            Return myHddEncipher
        End Get
        Set(ByVal value As String)
            myHddEncipher = value
        End Set
    End Property
    ''' <summary> 個人情報表示 </summary>
    Public Property PrivateInfoDisplay() As String
        Get
            Return myPrivateInfoDisplay
        End Get
        Set(ByVal value As String)
            myPrivateInfoDisplay = value
        End Set
    End Property
    ''' <summary> 通信履歴表示 </summary>
    Public Property CommunicationHistoryDisplay() As String
        Get
            Return myCommunicationHistoryDisplay
        End Get
        Set(ByVal value As String)
            myCommunicationHistoryDisplay = value
        End Set
    End Property
    ''' <summary> 検査ログ </summary>
    Public Property InspectLog() As Parameter.CInspectLog
        Get
            Return myInspectLog
        End Get
        Set(ByVal value As Parameter.CInspectLog)
            myInspectLog = value
        End Set
    End Property
    ''' <summary> 保留ボックス内の取り扱い </summary>
    Public Property HoldBoxJob() As Parameter.CHoldBoxJob
        Get
            Return myHoldBoxJob
        End Get
        Set(ByVal value As Parameter.CHoldBoxJob)
            myHoldBoxJob = value
        End Set
    End Property


    ''' <summary>
    ''' An explicit parameterless constructor for XmlSerializer. The field initializers supply the
    ''' defaults, such as "False" for the two Boolean-like strings, since CType(False, String)
    ''' yields that text.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' オブジェクトの複製を行います。
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CSecurity
        ' The scalar strings are assigned as the same immutable references, and the three nested
        ' objects are taken from their own Copy methods.
        Dim retObj As New CSecurity

        With retObj

            '' Security
            .SecurityLevel = Me.SecurityLevel
            .HddPassword = Me.HddPassword
            .HddOverwriteErase = Me.HddOverwriteErase
            .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy()
            .AdminSettingLevel = Me.AdminSettingLevel
            .PasswordAgreement = Me.PasswordAgreement
            .HddEncipher = Me.HddEncipher
            .PrivateInfoDisplay = Me.PrivateInfoDisplay
            .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
            .InspectLog = Me.InspectLog.Copy()
            .HoldBoxJob = Me.HoldBoxJob.Copy()

        End With

        Return retObj
    End Function

    ''' <summary>
    ''' オブジェクトの比較を行います。
    ''' </summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:等しい, False:等しくない</returns>
    Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean

        ' objInfo and every compared member on both sides must be non-Nothing, or
        ' NullReferenceException is thrown. Strings are compared ordinally and case-sensitively,
        ' so "false" does not equal the default "False".
        With objInfo

            If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
            If Not Me.HddPassword.Equals(.HddPassword) Then Return False
            If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
            If Not Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then Return False
            If Not Me.AdminSettingLevel.Equals(.AdminSettingLevel) Then Return False
            If Not Me.PasswordAgreement.Equals(.PasswordAgreement) Then Return False
            If Not Me.HddEncipher.Equals(.HddEncipher) Then Return False
            If Not Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) Then Return False
            If Not Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) Then Return False
            If Not Me.InspectLog.Equals(.InspectLog) Then Return False
            If Not Me.HoldBoxJob.Equals(.HoldBoxJob) Then Return False

        End With

        Return True
    End Function

    ''' <summary>
    ''' SecurityLevelをHighに設定されているかを返します。
    ''' </summary>
    ''' <returns></returns>
    Public Function IsSerurityLevelHigh() As Boolean
        ' Any value other than exactly "None" counts as high. "High" gives True, and so do "",
        ' "none" and Nothing, because "None".Equals(Nothing) is False.
        If "None".Equals(mySecurityLevel) Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' True only when the stored text equals Boolean.TrueString, "True", with exact case; the
    ''' default "False", and also "true", "" or Nothing, all give False.
    ''' </summary>
    Public Function IsPasswordAgreement() As Boolean
        If Boolean.TrueString.Equals(myPasswordAgreement) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' XmlIgnore keeps this Boolean view out of serialization, so the value is written only once,
    ''' as the HddEncipher string.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsHddEncipher() As Boolean
        Get
            ' CType from String to Boolean parses text such as "True" or "false". An empty or
            ' other non-Boolean string makes it throw InvalidCastException, so this getter needs
            ' HddEncipher to hold such text.
            Return CType(myHddEncipher, Boolean)
        End Get
        Set(ByVal value As Boolean)
            ' Writing stores "True" or "False", the same form as the field's default.
            myHddEncipher = CType(value, String)
        End Set
    End Property

    ''' <summary>The security mode (PKI where the device runs in PKI mode) and the least password length.</summary>
    Public Property SecurityMode() As String
    ''' <summary>
    ''' Auto-implemented with a default of "0", stored as a string like the other settings.
    ''' </summary>
    Public Property MinPasswordLength() As String = "0"

    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsPkiMode() As Boolean
        Get
            ' VB string comparison treats Nothing as empty, so when SecurityMode was never set
            ' this returns False rather than throwing; it is True when the mode is PKI.
            Return SecurityMode = "PKI"
        End Get
    End Property
End Class
End Namespace
