' Holds mail-receive settings: server type, address, ports, login, polling and timeout values, MDN
' options, and an auto-receive check sub-object. Every value is stored as a string so
' XmlSerializer writes it as text. The Is* properties give XmlIgnore'd Boolean views in two
' styles. Five of them use VB CType on "True"/"False" text. IsReplayMdn and IsMdnResult map
' "On"/"Off" by exact match. Copy clones the sub-object through its own Copy and assigns the
' strings. Equals compares all sixteen fields in declaration order, so both methods must be
' extended when a field is added.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
''' <summary>
''' XmlSerializer writes this class under the XML type name "MailReceive".
''' </summary>
<System.Xml.Serialization.XmlType("MailReceive")> _
Public Class CMailReceive

#Region "Constructor"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ カプセル内部 メンバ変数 初期値設定　
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        ' 内部メンバ変数初期化
        myEnable = "False"
        ' Free-text settings start as empty strings rather than Nothing, because Equals calls
        ' String.Equals on each of them.
        myServerType = ""
        myServerAddress = ""
        myPortNo = ""
        myUser = ""
        myPassword = ""
        ' CStr(True) yields "True", so auto receive starts on. Apop, UserSslTsl and PasswordEnable
        ' start as CStr(False), which is "False".
        myAutoReceive = CStr(True)
        ' The polling interval starts as the literal text "15". It is not drawn from any constant
        ' here, and no unit is fixed in this class.
        myPollingInterval = "15"
        ' ReplayMdn starts "Off" while MdnResult starts "On". Both use the exact text that
        ' IsReplayMdn and IsMdnResult test for.
        myReplayMdn = ReplayMdn_Off
        ' The timeout starts as "30", the first of the ReceiveMode values below.
        myTimeOut = ReceiveMode_30sec
        myApop = CStr(False)
        myUserSslTsl = CStr(False)
        ' The SSL/TLS port starts empty, unlike the SMTP class, which supplies a default port
        ' number.
        mySslTslPortNo = ""
        myPasswordEnable = CStr(False)
        myMdnResult = MdnResult_On
        ' The sub-object is created up front because Copy and Equals call methods on it.
        myAutoReceiveCheck = New CAutoReceiveCheck

    End Sub
#End Region

#Region "Enum & Const Definition"
    ''' <summary>
    ''' Ten public timeout choices as text, from "30" to "300" in steps of 30. They are only offered
    ''' to callers; the TimeOut setter stores any string.
    ''' </summary>
    Public Const ReceiveMode_30sec As String = "30"
    Public Const ReceiveMode_60sec As String = "60"
    Public Const ReceiveMode_90sec As String = "90"
    Public Const ReceiveMode_120sec As String = "120"
    Public Const ReceiveMode_150sec As String = "150"
    Public Const ReceiveMode_180sec As String = "180"
    Public Const ReceiveMode_210sec As String = "210"
    Public Const ReceiveMode_240sec As String = "240"
    Public Const ReceiveMode_270sec As String = "270"
    Public Const ReceiveMode_300sec As String = "300"

    ''' <summary>
    ''' Private, so outside code that sets ReplayMdn directly must write exactly "On" or "Off". Any
    ''' other text reads as False through IsReplayMdn.
    ''' </summary>
    Private Const ReplayMdn_On As String = "On"
    Private Const ReplayMdn_Off As String = "Off"

    ''' <summary>
    ''' Private as well; the same exact-text rule applies to MdnResult.
    ''' </summary>
    Private Const MdnResult_On As String = "On"
    Private Const MdnResult_Off As String = "Off"
#End Region

#Region "Member"
    ''' <summary>
    ''' Each setting is a string so that XmlSerializer writes it as text. The Boolean views below
    ''' are not serialized.
    ''' </summary>
    Private myEnable As String
    Private myServerType As String
    Private myServerAddress As String
    Private myPortNo As String
    Private myUser As String
    ''' <summary>
    ''' The password is held as an ordinary string, so Copy and Equals treat it like every other
    ''' field.
    ''' </summary>
    Private myPassword As String
    ''' <summary>
    ''' Holds "True"/"False" text, read by IsAutoReceive through CType.
    ''' </summary>
    Private myAutoReceive As String
    Private myPollingInterval As String
    ''' <summary>
    ''' Holds "On"/"Off" text rather than "True"/"False", and is read by IsReplayMdn.
    ''' </summary>
    Private myReplayMdn As String
    Private myTimeOut As String
    Private myApop As String
    ''' <summary>
    ''' Holds "True"/"False" text, read by IsUserSslTsl.
    ''' </summary>
    Private myUserSslTsl As String
    Private mySslTslPortNo As String
    Private myPasswordEnable As String
    ''' <summary>
    ''' Holds "On"/"Off" text, read by IsMdnResult.
    ''' </summary>
    Private myMdnResult As String
    ''' <summary>
    ''' The sub-object is owned by this instance and is cloned, not shared, by Copy.
    ''' </summary>
    Private myAutoReceiveCheck As CAutoReceiveCheck
#End Region

#Region "Properties"

#Region "Enable"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Enable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            ' Any string is stored. A value that CType cannot turn into Boolean, such as "", makes
            ' IsEnable throw InvalidCastException.
            Me.myEnable = Value
        End Set
    End Property
#End Region

#Region "ServerType"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' ServerType
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property ServerType() As String
        Get
            Return Me.myServerType
        End Get
        Set(ByVal Value As String)
            Me.myServerType = Value
        End Set
    End Property
#End Region

#Region "ServerAddress"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' ServerAddress
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property ServerAddress() As String
        Get
            Return Me.myServerAddress
        End Get
        Set(ByVal Value As String)
            Me.myServerAddress = Value
        End Set
    End Property
#End Region

#Region "PortNo"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' PortNo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property PortNo() As String
        Get
            Return Me.myPortNo
        End Get
        Set(ByVal Value As String)
            Me.myPortNo = Value
        End Set
    End Property
#End Region

#Region "User"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' User
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property User() As String
        Get
            Return Me.myUser
        End Get
        Set(ByVal Value As String)
            Me.myUser = Value
        End Set
    End Property
#End Region

#Region "Password"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Password
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property Password() As String
        Get
            Return Me.myPassword
        End Get
        Set(ByVal Value As String)
            Me.myPassword = Value
        End Set
    End Property
#End Region

#Region "AutoReceive"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' AutoReceive
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property AutoReceive() As String
        Get
            Return Me.myAutoReceive
        End Get
        Set(ByVal Value As String)
            ' Any string is stored here. IsAutoReceive will throw InvalidCastException if the
            ' value is not Boolean-convertible text.
            Me.myAutoReceive = Value
        End Set
    End Property
#End Region

#Region "PollingInterval"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' PollingInterval
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property PollingInterval() As String
        Get
            Return Me.myPollingInterval
        End Get
        Set(ByVal Value As String)
            ' The interval is kept as text with no range or numeric check.
            Me.myPollingInterval = Value
        End Set
    End Property
#End Region

#Region "ReplayMdn"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' ReplayMdn
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property ReplayMdn() As String
        Get
            Return Me.myReplayMdn
        End Get
        Set(ByVal Value As String)
            ' Setting this directly bypasses the On/Off mapping. For example, "True" is stored
            ' as-is and then reads as False through IsReplayMdn.
            Me.myReplayMdn = Value
        End Set
    End Property
#End Region

#Region "TimeOut"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' TimeOut
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property TimeOut() As String
        Get
            Return Me.myTimeOut
        End Get
        Set(ByVal Value As String)
            ' Any string is stored. The ReceiveMode constants are not enforced, so "45" is
            ' accepted.
            Me.myTimeOut = Value
        End Set
    End Property
#End Region

#Region "Apop"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Apop
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property Apop() As String
        Get
            Return Me.myApop
        End Get
        Set(ByVal Value As String)
            Me.myApop = Value
        End Set
    End Property
#End Region

#Region "UserSslTsl"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' UserSslTsl
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property UserSslTsl() As String
        Get
            Return Me.myUserSslTsl
        End Get
        Set(ByVal Value As String)
            Me.myUserSslTsl = Value
        End Set
    End Property
#End Region

#Region "SslTslPortNo"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' SslTslPortNo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property SslTslPortNo() As String
        Get
            Return Me.mySslTslPortNo
        End Get
        Set(ByVal Value As String)
            Me.mySslTslPortNo = Value
        End Set
    End Property
#End Region

#Region "PasswordEnable"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' PasswordEnable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property PasswordEnable() As String
        Get
            Return Me.myPasswordEnable
        End Get
        Set(ByVal Value As String)
            Me.myPasswordEnable = Value
        End Set
    End Property
#End Region

#Region "MdnResult"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' MdnResult
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property MdnResult() As String
        Get
            Return Me.myMdnResult
        End Get
        Set(ByVal Value As String)
            ' As with ReplayMdn, text other than exactly "On" reads as False through IsMdnResult.
            Me.myMdnResult = Value
        End Set
    End Property
#End Region

#Region "AutoReceiveCheck"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' AutoReceiveCheck
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property AutoReceiveCheck() As CAutoReceiveCheck
        Get
            Return Me.myAutoReceiveCheck
        End Get
        Set(ByVal Value As CAutoReceiveCheck)
            Me.myAutoReceiveCheck = Value
        End Set
    End Property
#End Region

#End Region

#Region "Functions"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトの内容を複製します。
    ''' </summary>
    ''' <returns>複製したクラス</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CMailReceive

        ' インスタンス生成
        Dim objClass As CMailReceive = New CMailReceive

        ' クラス内容をコピー
        With objClass

            ' Strings are assigned directly because they are immutable, so sharing them with the
            ' clone is harmless.
            .Enable = Enable
            .ServerType = ServerType
            .ServerAddress = ServerAddress
            .PortNo = PortNo
            .User = User
            ' The password is copied into the clone along with the other settings.
            .Password = Password
            .AutoReceive = AutoReceive
            .PollingInterval = PollingInterval
            .ReplayMdn = ReplayMdn
            .TimeOut = TimeOut
            .Apop = Apop
            .UserSslTsl = UserSslTsl
            .SslTslPortNo = SslTslPortNo
            .PasswordEnable = PasswordEnable
            .MdnResult = MdnResult
            ' The sub-object is cloned through its own Copy. If it is Nothing, this line throws
            ' NullReferenceException.
            .AutoReceiveCheck = AutoReceiveCheck.Copy()
        End With

        Return objClass
    End Function


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <returns>True:等しい / False:等しくない</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CMailReceive) As Boolean

        ' The result starts as False so that each early Exit Function reports "not equal"; only
        ' passing every check returns True.
        Equals = False

        ' objInfo must not be Nothing, and neither may any string field on either side, or a
        ' NullReferenceException is thrown.
        With objInfo

            ' String.Equals is ordinal and case-sensitive. For example, "True" against "true" is a
            ' mismatch even though IsEnable reads True for both.
            If Me.Enable.Equals(.Enable) = False Then Exit Function
            If Me.ServerType.Equals(.ServerType) = False Then Exit Function
            If Me.ServerAddress.Equals(.ServerAddress) = False Then Exit Function
            If Me.PortNo.Equals(.PortNo) = False Then Exit Function
            If Me.User.Equals(.User) = False Then Exit Function
            ' Passwords are compared as exact text, just like the other fields.
            If Me.Password.Equals(.Password) = False Then Exit Function
            If Me.AutoReceive.Equals(.AutoReceive) = False Then Exit Function
            If Me.PollingInterval.Equals(.PollingInterval) = False Then Exit Function
            ' "On" against "on" is a mismatch here, and "on" also reads False through IsReplayMdn.
            If Me.ReplayMdn.Equals(.ReplayMdn) = False Then Exit Function
            If Me.TimeOut.Equals(.TimeOut) = False Then Exit Function
            If Me.Apop.Equals(.Apop) = False Then Exit Function
            If Me.UserSslTsl.Equals(.UserSslTsl) = False Then Exit Function
            If Me.SslTslPortNo.Equals(.SslTslPortNo) = False Then Exit Function
            If Me.PasswordEnable.Equals(.PasswordEnable) = False Then Exit Function
            If Me.MdnResult.Equals(.MdnResult) = False Then Exit Function
            ' The sub-object is compared by its own Equals as the last check.
            If Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then Exit Function
        End With

        Return True
    End Function
#End Region

#Region "Boolean Properties"

#Region "IsEnable"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Enableの真偽値プロパティ
    ''' </summary>
    ''' <returns>True: 有効 False: 無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para></para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' CType accepts "True"/"False" in any case and numeric text where non-zero means True.
            ' An empty string or other text throws InvalidCastException.
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "True" or "False", the same form the constructor uses.
            myEnable = CType(Value, String)
        End Set
    End Property
#End Region

#Region "IsUserSslTsl"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' UserSslTslの真偽値プロパティ
    ''' </summary>
    ''' <returns>True: 有効 False: 無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para></para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsUserSslTsl() As Boolean
        Get
            ' Uses the same CType conversion as IsEnable. It does not use the On/Off mapping of
            ' the MDN properties.
            Return CType(myUserSslTsl, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myUserSslTsl = CType(Value, String)
        End Set
    End Property
#End Region

#Region "IsApop"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Apopの真偽値プロパティ
    ''' </summary>
    ''' <returns>True: 有効 False: 無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para></para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsApop() As Boolean
        Get
            ' The constructor's "False" converts cleanly; a value of "" would throw
            ' InvalidCastException here.
            Return CType(myApop, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myApop = CType(Value, String)
        End Set
    End Property
#End Region

#Region "IsAutoReceive"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' AutoReceiveの真偽値プロパティ
    ''' </summary>
    ''' <returns>True: 有効 False: 無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para></para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAutoReceive() As Boolean
        Get
            ' With the constructor default of "True", this returns True until the property is
            ' changed.
            Return CType(myAutoReceive, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myAutoReceive = CType(Value, String)
        End Set
    End Property
#End Region

#Region "IsPasswordEnable"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' PasswordEnableの真偽値プロパティ
    ''' </summary>
    ''' <returns>True: 有効 False: 無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para></para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsPasswordEnable() As Boolean
        Get
            ' Uses the same CType conversion as the other "True"/"False" flags.
            Return CType(myPasswordEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myPasswordEnable = CType(Value, String)
        End Set
    End Property
#End Region

#Region "IsReplayMdn"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ReplayMdnの真偽値プロパティ 「On/Off」⇔「True/False」変換して対応
    ''' </summary>
    ''' <returns>True: 有効 False: 無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para></para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsReplayMdn() As Boolean
        Get
            ' Only the exact text "On" counts as True. "on", "True" and "" all return False, so
            ' this getter never throws, unlike the CType-based properties.
            If myReplayMdn = ReplayMdn_On Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                ' Writes only "On" or "Off", so a value set through here always round-trips
                ' through the getter.
                myReplayMdn = ReplayMdn_On
            Else
                myReplayMdn = ReplayMdn_Off
            End If
        End Set
    End Property
#End Region

#Region "IsMdnResult"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' MdnResultの真偽値プロパティ　「On/Off」⇔「True/False」変換して対応
    ''' </summary>
    ''' <returns>True: 有効 False: 無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para></para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsMdnResult() As Boolean
        Get
            ' Only the exact text "On" counts as True; any other MdnResult value returns False.
            If myMdnResult = MdnResult_On Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                ' Writes only "On" or "Off", keeping MdnResult in the form the getter tests for.
                myMdnResult = MdnResult_On
            Else
                myMdnResult = MdnResult_Off
            End If
        End Set
    End Property
#End Region

#End Region

End Class
End Namespace
