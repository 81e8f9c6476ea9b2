' Holds a device's permanent security settings as serializable strings and nested setting objects,
' with a deep Copy and a field-by-field Equals for detecting changes. Most flags are stored as
' text, either "True"/"False" produced by CStr or the "On"/"Off" constants. The XmlIgnore Boolean
' properties at the end translate between that text and Boolean, so callers can work with Booleans
' while only the string forms reach XML. Copy duplicates nested objects through their own Copy
' methods, and Equals needs every field of this instance and the argument itself to be
' non-Nothing. Four of the Boolean getters write "Off" back into an empty or Nothing field when
' read, which changes what later Equals and Copy calls see.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' A freshly constructed instance takes the field defaults below, so its nested settings already
''' exist and its True/False strings can be parsed by the Boolean helpers.
''' </summary>
Public Class CSecurity
#Region "Public Field"
    ''' <summary>
    ''' IsSerurityLevelHigh compares only against the text "None", so any other stored value,
    ''' including "High", counts as high.
    ''' </summary>
    Public Const SecurityLevel_None As String = "None"
    Public Const SecurityLevel_High As String = "High"

    Public Const AdminSettingLevel_None As String = "None"
    Public Const AdminSettingLevel_Level1 As String = "Level1"
    Public Const AdminSettingLevel_Level12 As String = "Level12"
    ''' <summary>
    ''' These carry the same text as COMMON_ON and COMMON_OFF, so values written through either pair
    ''' compare equal.
    ''' </summary>
    Public Const SslCertificate_ON As String = "On"
    Public Const SslCertificate_OFF As String = "Off"
    ''' <summary>
    ''' The erase modes are plain text; the HddOverwriteErase setter accepts any string, and
    ''' myHddOverwriteErase starts at Mode1.
    ''' </summary>
    Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
    Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
    Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
    Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
    Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
    Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
    Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
    Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

    ''' <summary>
    ''' Values for DeleteAuthAndPrint; that field starts empty and has no Boolean wrapper, so
    ''' callers assign these constants directly.
    ''' </summary>
    Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
    Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

    ''' <summary>
    ''' Written by the Is* setters for BoxCreatePermission, SecurePrintLimited, CopyGuardEnable and
    ''' PasswordCopyEnable; their getters return True only for COMMON_ON.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Public Property"

    ''' <summary>
    ''' ステータス一覧
    ''' </summary>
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
    ''' <remarks></remarks>
    Public Property HddPassword() As String
        Get
            Return myHddPassword
        End Get
        Set(ByVal value As String)
            myHddPassword = value
        End Set
    End Property

    ''' <summary>
    ''' 全画像データ上書き消去
    ''' </summary>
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
    ''' 一時的に保存されるデータの上書き消去設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
        Get
            ' Returns the stored instance itself, so edits made through it change this object; use
            ' Copy for an independent snapshot.
            Return myHddTemporaryOverwrite
        End Get
        Set(ByVal value As CHddTemporaryOverwrite)
            ' The setter accepts Nothing, but Copy and Equals then throw NullReferenceException
            ' when they call into this field; the same holds for the other nested settings.
            myHddTemporaryOverwrite = value
        End Set
    End Property

    ''' <summary>
    ''' 管理者設定認証レベル
    ''' </summary>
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
    ''' パスワード規約
    ''' </summary>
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
    ''' 通信履歴の表示
    ''' </summary>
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
    ''' 操作履歴記録
    ''' </summary>
    ''' <remarks></remarks>
    Public Property InspectLog() As CInspectLog
        Get
            Return myInspectLog
        End Get
        Set(ByVal value As CInspectLog)
            myInspectLog = value
        End Set
    End Property

    ''' <summary>
    ''' Hold Box設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Property HoldBoxJob() As CHoldBoxJob
        Get
            Return myHoldBoxJob
        End Get
        Set(ByVal value As CHoldBoxJob)
            myHoldBoxJob = value
        End Set
    End Property

    ''' <summary>
    ''' SSL証明書
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SslCertificate() As String
        Get
            Return mySslCertificate
        End Get
        Set(ByVal value As String)
            mySslCertificate = value
        End Set
    End Property

    ''' <summary>
    ''' DeleteTouchAndPrint
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeleteTouchAndPrint() As CDeleteTouchAndPrint
        Get
            Return myDeleteTouchAndPrint
        End Get
        Set(ByVal value As CDeleteTouchAndPrint)
            myDeleteTouchAndPrint = value
        End Set
    End Property


    ''' <summary>
    ''' DeleteAuthAndPrint
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeleteAuthAndPrint() As String
        Get
            Return myDeleteAuthAndPrint
        End Get
        Set(ByVal value As String)
            myDeleteAuthAndPrint = value
        End Set
    End Property


    ''' <summary>
    ''' DeleteBoxDocument
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeleteBoxDocument() As CDeleteBoxDocument
        Get
            Return myDeleteBoxDocument
        End Get
        Set(ByVal value As CDeleteBoxDocument)
            myDeleteBoxDocument = value
        End Set
    End Property


    ''' <summary>
    ''' BoxCreatePermission
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BoxCreatePermission() As String
        Get
            Return myBoxCreatePermission
        End Get
        Set(ByVal value As String)
            myBoxCreatePermission = value
        End Set
    End Property

    ''' <summary>
    ''' SecurePrintLimited
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SecurePrintLimited() As String
        Get
            Return mySecurePrintLimited
        End Get
        Set(ByVal value As String)
            mySecurePrintLimited = value
        End Set
    End Property

    ''' <summary>
    ''' 有効/無効の状態
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CopyGuardEnable() As String
        Get
            Return myCopyGuardEnable
        End Get
        Set(ByVal value As String)
            myCopyGuardEnable = value
        End Set
    End Property

    ''' <summary>
    ''' 有効/無効の状態
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PasswordCopyEnable() As String
        Get
            Return myPasswordCopyEnable
        End Get
        Set(ByVal value As String)
            myPasswordCopyEnable = value
        End Set
    End Property

#End Region

#Region "Private Field"
    ''' <summary>
    ''' Default "None" makes IsSerurityLevelHigh return False until another level is set.
    ''' </summary>
    Private mySecurityLevel As String = "None"     'ステータス一覧

    Private myHddPassword As String = "" 'HDDパスワード
    Private myHddOverwriteErase As String = HDDOVERWRITEERASE_MODE1 ' 全画像データ上書き消去
    ''' <summary>
    ''' The nested settings are created eagerly so that Copy and Equals can call into them on a new
    ''' instance without Nothing checks.
    ''' </summary>
    Private myHddTemporaryOverwrite As New CHddTemporaryOverwrite 'HDD一時的に保存されるデータの上書き消去設定
    Private myAdminSettingLevel As String = "None" ' 管理者設定認証レベル
    ''' <summary>
    ''' CStr(False) yields "False", which CBool in IsPasswordAgreement parses back to False;
    ''' myHddEncipher and IsHddEncipher work the same way.
    ''' </summary>
    Private myPasswordAgreement As String = CStr(False) ' パスワード規約
    Private myHddEncipher As String = CStr(False) ' HDD暗号化
    Private myPrivateInfoDisplay As String = "" ' 個人情報表示
    Private myCommunicationHistoryDisplay As String = "" ' 通信履歴の表示
    Private myInspectLog As New CInspectLog ' 操作履歴記録
    Private myHoldBoxJob As New CHoldBoxJob ' Hold Box設定
    ''' <summary>
    ''' Starts at SslCertificate_OFF, so IsSslCertificate reads False by default.
    ''' </summary>
    Private mySslCertificate As String = SslCertificate_OFF ' SslCertificate
    Private myDeleteTouchAndPrint As New CDeleteTouchAndPrint
    Private myDeleteAuthAndPrint As String = ""
    Private myDeleteBoxDocument As New CDeleteBoxDocument
    ''' <summary>
    ''' This field and the three after it start empty; their Boolean getters read empty as Off and
    ''' store COMMON_OFF back on the first read.
    ''' </summary>
    Private myBoxCreatePermission As String = ""
    Private mySecurePrintLimited As String = ""
    Private myCopyGuardEnable As String = ""
    Private myPasswordCopyEnable As String = ""

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'System Permanent Setting
    End Sub
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' オブジェクトコピー
    ''' </summary>
    ''' <returns>コピーオブジェクト</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSecurity
        ' A new CSecurity starts with its own nested defaults, which are replaced below; strings
        ' are assigned directly because .NET strings are immutable, so sharing them cannot let one
        ' copy change the other.
        Dim returnObj As New CSecurity
        With returnObj
            .SecurityLevel = SecurityLevel
            .HddPassword = HddPassword
            .HddOverwriteErase = HddOverwriteErase
            ' Nested settings go through their own Copy rather than being shared with the source;
            ' this throws if the source field was set to Nothing.
            .HddTemporaryOverwrite = HddTemporaryOverwrite.Copy()
            .AdminSettingLevel = AdminSettingLevel
            .PasswordAgreement = PasswordAgreement
            .HddEncipher = HddEncipher
            .PrivateInfoDisplay = PrivateInfoDisplay
            .CommunicationHistoryDisplay = CommunicationHistoryDisplay
            .InspectLog = InspectLog.Copy()
            .HoldBoxJob = HoldBoxJob.Copy()
            .SslCertificate = SslCertificate
            .DeleteTouchAndPrint = DeleteTouchAndPrint.Copy
            .DeleteAuthAndPrint = DeleteAuthAndPrint
            .DeleteBoxDocument = DeleteBoxDocument.Copy()
            .BoxCreatePermission = BoxCreatePermission
            .SecurePrintLimited = SecurePrintLimited
            .CopyGuardEnable = CopyGuardEnable
            .PasswordCopyEnable = PasswordCopyEnable
        End With
        Return returnObj
    End Function

    ''' <summary>
    ''' オブジェクトと比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
        ' objInfo must not be Nothing. The function is declared Overloads rather than Overrides,
        ' so a call through an Object-typed reference uses Object.Equals instead of this
        ' comparison. Fields are checked in declaration order and the first mismatch returns
        ' False; for example, differing SecurityLevel values return before HddPassword is looked
        ' at.
        With objInfo
            ' String.Equals is ordinal and case-sensitive, so "On" and "on" differ, and so do an
            ' empty field and one that a Boolean getter has already rewritten to "Off".
            If Not SecurityLevel.Equals(.SecurityLevel) Then Return False
            If Not HddPassword.Equals(.HddPassword) Then Return False
            If Not HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
            ' Nested comparisons are delegated to each setting's own Equals, so that class's idea
            ' of equality decides the result here.
            If Not HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then Return False
            If Not AdminSettingLevel.Equals(.AdminSettingLevel) Then Return False
            If Not PasswordAgreement.Equals(.PasswordAgreement) Then Return False
            If Not HddEncipher.Equals(.HddEncipher) Then Return False
            If Not PrivateInfoDisplay.Equals(.PrivateInfoDisplay) Then Return False
            If Not CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) Then Return False
            If Not InspectLog.Equals(.InspectLog) Then Return False
            If Not HoldBoxJob.Equals(.HoldBoxJob) Then Return False
            If Not SslCertificate.Equals(.SslCertificate) Then Return False
            If Not DeleteTouchAndPrint.Equals(.DeleteTouchAndPrint) Then Return False
            If Not DeleteAuthAndPrint.Equals(.DeleteAuthAndPrint) Then Return False
            If Not DeleteBoxDocument.Equals(.DeleteBoxDocument) Then Return False
            If Not BoxCreatePermission.Equals(.BoxCreatePermission) Then Return False
            If Not SecurePrintLimited.Equals(.SecurePrintLimited) Then Return False
            If Not CopyGuardEnable.Equals(.CopyGuardEnable) Then Return False
            If Not PasswordCopyEnable.Equals(.PasswordCopyEnable) Then Return False
        End With
        ' Reached only after all 19 fields matched.
        Return True
    End Function

    ''' <summary>
    ''' セキュリティレベルがHighかどうか
    ''' </summary>
    ''' <returns>セキュリティレベル</returns>
    ''' <remarks></remarks>
    Public Function IsSerurityLevelHigh() As Boolean
        ' Calling Equals on the literal avoids a NullReferenceException when the field is Nothing.
        ' Only exact "None" returns False; for example "High" gives True, and so do "none" and
        ' Nothing.
        If "None".Equals(mySecurityLevel) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' パスワード規約かどうか
    ''' </summary>
    ''' <returns>パスワード規約かどうか</returns>
    ''' <remarks></remarks>
    Public Function IsPasswordAgreement() As Boolean
        ' CBool parses "True"/"False" and numeric text, where "0" gives False and other numbers
        ' give True; text of neither form throws InvalidCastException.
        Return CBool(myPasswordAgreement)
    End Function
#End Region

#Region "XML Serialization Void Property"

    ''' <summary>
    ''' HDD暗号化の有効、無効状態;
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsHddEncipher() As Boolean
        Set(ByVal value As Boolean)
            ' CStr writes "True" or "False", the same form as the field's default, so HddEncipher
            ' and IsHddEncipher stay in step.
            myHddEncipher = CStr(value)
        End Set
        Get
            ' CType to Boolean converts like CBool, so a non-Boolean string stored through
            ' HddEncipher throws InvalidCastException here.
            Return CType(myHddEncipher, Boolean)
        End Get
    End Property

    ''' <summary>
    ''' SSL証明書のオンオフ状態;
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
Public Property IsSslCertificate() As Boolean
        Set(ByVal value As Boolean)
            ' Only these two values are written, so after a Boolean assignment SslCertificate
            ' holds "On" or "Off".
            If value = True Then
                mySslCertificate = SslCertificate_ON
            Else
                mySslCertificate = SslCertificate_OFF
            End If
        End Set
        Get
            Dim isSslCert As Boolean = False
            ' Nothing, or any text other than SslCertificate_ON, reads as False; unlike the On/Off
            ' getters below, the field is left unchanged.
            If mySslCertificate = SslCertificate_ON Then
                isSslCert = True
            Else
                isSslCert = False
            End If
            Return isSslCert
        End Get
    End Property


    ''' <summary>
    ''' BoxCreatePermissionの状態
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsBoxCreatePermission() As Boolean
        Set(ByVal value As Boolean)
            ' Writes COMMON_ON or COMMON_OFF, so BoxCreatePermission afterwards holds only one of
            ' those two texts.
            If value = True Then
                myBoxCreatePermission = COMMON_ON
            Else
                myBoxCreatePermission = COMMON_OFF
            End If
        End Set
        Get
            ' Reading writes COMMON_OFF back into a Nothing or empty field. A getter call
            ' therefore changes BoxCreatePermission, and an Equals that matched an untouched
            ' instance before the read can return False after it.
            If myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0 Then
                myBoxCreatePermission = COMMON_OFF
            End If
            ' Ordinal comparison: only exact "On" is True, so "ON" or "True" read as False.
            If myBoxCreatePermission.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' SecurePrintLimitedの状態
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsSecurePrintLimited() As Boolean
        Set(ByVal value As Boolean)
            If value = True Then
                mySecurePrintLimited = COMMON_ON
            Else
                mySecurePrintLimited = COMMON_OFF
            End If
        End Set
        Get
            ' Same normalize-on-read as IsBoxCreatePermission: a Nothing or empty field becomes
            ' COMMON_OFF before the comparison.
            If mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0 Then
                mySecurePrintLimited = COMMON_OFF
            End If
            If mySecurePrintLimited.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' 有効/無効の状態
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsCopyGuardEnable() As Boolean
        Set(ByVal value As Boolean)
            If value = True Then
                myCopyGuardEnable = COMMON_ON
            Else
                myCopyGuardEnable = COMMON_OFF
            End If
        End Set
        Get
            ' Normalizes a Nothing or empty CopyGuardEnable to COMMON_OFF by writing it back,
            ' which Equals and Copy will then see.
            If myCopyGuardEnable Is Nothing OrElse myCopyGuardEnable.Length = 0 Then
                myCopyGuardEnable = COMMON_OFF
            End If
            If myCopyGuardEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' 有効/無効の状態
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsPasswordCopyEnable() As Boolean
        Set(ByVal value As Boolean)
            If value = True Then
                myPasswordCopyEnable = COMMON_ON
            Else
                myPasswordCopyEnable = COMMON_OFF
            End If
        End Set
        Get
            ' Normalizes a Nothing or empty PasswordCopyEnable to COMMON_OFF by writing it back
            ' before testing for COMMON_ON.
            If myPasswordCopyEnable Is Nothing OrElse myPasswordCopyEnable.Length = 0 Then
                myPasswordCopyEnable = COMMON_OFF
            End If
            If myPasswordCopyEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region
End Class
End Namespace
