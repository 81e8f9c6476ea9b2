' Keeps the permanent security settings, mostly as text codes, along with HDD temporary overwrite,
' inspect log and hold box job objects. New gives every member a default, Copy duplicates all
' twelve members, and Equals compares the same twelve in the same order. IsSerurityLevelHigh,
' IsPasswordAgreement, IsHddEncipher and IsSslCertificate turn the stored strings into Booleans.
' The two Boolean properties carry XmlIgnore, so only the string forms reach the XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CSecurity
        ''' <summary>
        ''' IsSerurityLevelHigh compares this only against SecurityLevel_None, and any other content
        ''' counts as high.
        ''' </summary>
        Private mySecurityLevel As String
        Private myHddPassword As String
        Private myHddOverwriteErase As String
        Private myHddTemporaryOverwrite As Parameter.CHddTemporaryOverwrite
        Private myAdminSettingLevel As String
        ''' <summary>
        ''' IsPasswordAgreement converts this with CBool, so the field must hold text CBool can read
        ''' for that call to succeed.
        ''' </summary>
        Private myPasswordAgreement As String
        ''' <summary>
        ''' IsHddEncipher reads this field as Boolean text and writes "True" or "False" to it.
        ''' </summary>
        Private myHddEncipher As String
        Private myPrivateInfoDisplay As String
        Private myCommunicationHistoryDisplay As String
        Private myInspectLog As Parameter.CInspectLog
        Private myHoldBoxJob As Parameter.CHoldBoxJob
        ''' <summary>
        ''' Meant to be SslCertificate_ON or SslCertificate_OFF; IsSslCertificate treats any value
        ''' other than SslCertificate_ON as off.
        ''' </summary>
        Private mySslCertificate As String

        ''' <summary>
        ''' セキュリティレベル　「なし」
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SecurityLevel_None As String = "None"
        ''' <summary>
        ''' セキュリティレベル　「強」
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SecurityLevel_High As String = "High"
        ''' <summary>
        ''' 管理者設定レベル　「なし」
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AdminSettingLevel_None As String = "None"
        ''' <summary>
        ''' 管理者設定レベル　「レベル１」
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        ''' <summary>
        ''' 管理者設定レベル　「レベル１・２」
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AdminSettingLevel_Level12 As String = "Level12"
        ''' <summary>
        ''' SSL証明書セキュリティ　「ON」
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SslCertificate_ON As String = "On"
        ''' <summary>
        ''' SSL証明書セキュリティ　「OFF」
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SslCertificate_OFF As String = "Off"

        ''' <summary>
        ''' セキュリティレベル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
        End Property
        ''' <summary>
        ''' HDDパスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HddPassword() As String
            Get
                Return myHddPassword
            End Get
            Set(ByVal value As String)
                ' Stored and compared as plain text, like every other string member, so Equals
                ' counts a different HddPassword as a difference.
                myHddPassword = value
            End Set
        End Property
        ''' <summary>
        ''' HDD完全上書き消去
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal value As String)
                myHddOverwriteErase = value
            End Set
        End Property
        ''' <summary>
        ''' HDD一時上書き消去設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal value As Parameter.CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = value
            End Set
        End Property
        ''' <summary>
        ''' 管理者設定レベル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal value As String)
                myAdminSettingLevel = value
            End Set
        End Property
        ''' <summary>
        ''' パスワード一致判定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PasswordAgreement() As String
            Get
                Return myPasswordAgreement
            End Get
            Set(ByVal value As String)
                myPasswordAgreement = value
            End Set
        End Property
        ''' <summary>
        ''' HDD暗号化
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HddEncipher() As String
            Get
                Return myHddEncipher
            End Get
            Set(ByVal value As String)
                myHddEncipher = value
            End Set
        End Property
        ''' <summary>
        ''' 個人情報表示
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrivateInfoDisplay() As String
            Get
                Return myPrivateInfoDisplay
            End Get
            Set(ByVal value As String)
                myPrivateInfoDisplay = value
            End Set
        End Property
        ''' <summary>
        ''' 通信履歴表示
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommunicationHistoryDisplay() As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(ByVal value As String)
                myCommunicationHistoryDisplay = value
            End Set
        End Property
        ''' <summary>
        ''' インスペクトログ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InspectLog() As Parameter.CInspectLog
            Get
                Return myInspectLog
            End Get
            Set(ByVal value As Parameter.CInspectLog)
                myInspectLog = value
            End Set
        End Property
        ''' <summary>
        ''' ホールドボックスジョブ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HoldBoxJob() As Parameter.CHoldBoxJob
            Get
                Return myHoldBoxJob
            End Get
            Set(ByVal value As Parameter.CHoldBoxJob)
                myHoldBoxJob = value
            End Set
        End Property
        ''' <summary>
        ''' SSL証明書セキュリティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(ByVal value As String)
                mySslCertificate = value
            End Set
        End Property

        Public Sub New()
            ' XmlSerializer uses this parameterless constructor and then assigns only the elements
            ' it finds, so these values stay for any element that is missing.
            mySecurityLevel = CSecurity.SecurityLevel_None
            myHddPassword = ""
            ' A literal code with no matching constant in this class; Copy and Equals treat it
            ' like any other string.
            myHddOverwriteErase = "Mode1"
            myHddTemporaryOverwrite = New Parameter.CHddTemporaryOverwrite
            myAdminSettingLevel = CSecurity.AdminSettingLevel_None
            ' CStr(False) yields "False", so PasswordAgreement and HddEncipher start as text that
            ' CBool turns back into False.
            myPasswordAgreement = CStr(False)
            myHddEncipher = CStr(False)
            ' Empty strings stop Equals from calling String.Equals on Nothing for a new instance.
            myPrivateInfoDisplay = ""
            myCommunicationHistoryDisplay = ""
            myInspectLog = New Parameter.CInspectLog
            myHoldBoxJob = New Parameter.CHoldBoxJob
            ' Assigned through the property rather than the field; the setter only stores the
            ' value, so the effect is the same.
            SslCertificate = SslCertificate_OFF
        End Sub
        'コピー
        Public Function Copy() As CSecurity
            ' Every member of the default instance is overwritten below. The strings are assigned
            ' directly because .NET strings are immutable, and the three objects go through their
            ' own Copy.
            Dim Ret As New CSecurity
            With Ret
                .SecurityLevel = Me.SecurityLevel
                ' The password text is carried over as is, so the copy holds the same HddPassword.
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy
                .AdminSettingLevel = Me.AdminSettingLevel
                .PasswordAgreement = Me.PasswordAgreement
                .HddEncipher = Me.HddEncipher
                .PrivateInfoDisplay = Me.PrivateInfoDisplay
                .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
                .InspectLog = Me.InspectLog.Copy
                .HoldBoxJob = Me.HoldBoxJob.Copy
                .SslCertificate = Me.SslCertificate
            End With
            Return Ret
        End Function
        '比較
        Public Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' Stops at the first of the twelve members that differs. Neither objInfo nor any
            ' member of this object may be Nothing, or a NullReferenceException is raised instead
            ' of a result.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "high" does not match "High".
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
        ''' <summary>
        ''' セキュリティレベルが「強」に設定されているか判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSerurityLevelHigh() As Boolean
            ' Equals is called on the constant rather than on the field, so a Nothing
            ' SecurityLevel gives False from Equals and the method returns True. Only the exact
            ' text "None" returns False here; "High", "" and "none" all count as high.
            If CSecurity.SecurityLevel_None.Equals(mySecurityLevel) = True Then
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' パスワード一致判定有効判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsPasswordAgreement() As Boolean
            ' CBool accepts "True" and "False" in any letter case, and also numeric text, where
            ' "0" gives False and any other number gives True. Text such as "" raises
            ' InvalidCastException.
            Return CBool(myPasswordAgreement)
        End Function
        ''' <summary>
        ''' HDD暗号化有効判定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsHddEncipher() As Boolean
            Get
                ' Uses the same CBool conversion as IsPasswordAgreement, so HddEncipher must hold
                ' Boolean or numeric text. XmlIgnore keeps this view out of the XML; only the
                ' HddEncipher string is serialized, copied and compared.
                Return CBool(myHddEncipher)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so a value set here reads back
                ' unchanged through the getter.
                myHddEncipher = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' SSL証明書有効判定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSslCertificate() As Boolean
            Get
                ' Only SslCertificate_ON gives True; "Off", an empty string or any other text
                ' gives False.
                If mySslCertificate = SslCertificate_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so after any assignment through it the
                ' field holds On or Off. This property also carries XmlIgnore, so the XML carries
                ' the SslCertificate string instead.
                If value = True Then
                    mySslCertificate = SslCertificate_ON
                Else
                    mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
