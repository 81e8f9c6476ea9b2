' Holds settings for receiving mail over SMTP: an on/off flag, SSL mode, plain and SSL ports, a
' timeout, DSN result, and a connection count, plus authentication and domain-filter sub-objects.
' IsEnable and IsDsnResult map text to Boolean by comparison rather than CType, so they accept any
' text without throwing. Their setters write "On"/"Off", while the constructor's Enable default is
' "False". Copy clones the two sub-objects through their own Copy. Equals compares all nine fields
' in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
''' <summary>
''' XmlSerializer writes this class under the XML type name "MailReceiveSmtp".
''' </summary>
<System.Xml.Serialization.XmlType("MailReceiveSmtp")> _
Public Class CMailReceiveSmtp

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
        ' SSL starts off, using the "Off" text from the SslType constants.
        mySslType = SslType_Off
        ' Ports default to "25" and "465", the standard SMTP and implicit-TLS SMTP port numbers,
        ' kept as text.
        myPortNo = "25"
        mySslPortNo = "465"
        ' The timeout starts as the text "300"; this class fixes no unit or range for it.
        myTimeOut = "300"
        ' Both sub-objects are created here because Copy and Equals call methods on them.
        myMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication
        myDomainFilter = New CMailReceiveSmtpDomainFilter
        ' DSN result starts "On", which IsDsnResult reads as True.
        myDsnResult = "On"
        ' The connection count starts as the text "1" and is never parsed in this class.
        myMaxConnectCount = "1"
    End Sub
#End Region

#Region "Enum & Const Definition"
    ''' <summary>
    ''' Three SSL modes as text. The value "Off" is also what IsEnable and IsDsnResult use to mean
    ''' False.
    ''' </summary>
    Public Const SslType_Off As String = "Off"
    Public Const SslType_SslOnly As String = "SslOnly"
    Public Const SslType_SslBoth As String = "SslBoth"
#End Region

#Region "Member"
    ''' <summary>
    ''' Enable can hold "False" from the constructor or "On"/"Off" from IsEnable. The two forms mean
    ''' the same to IsEnable but differ for Equals.
    ''' </summary>
    Private myEnable As String
    Private mySslType As String
    Private myPortNo As String
    Private mySslPortNo As String
    Private myTimeOut As String
    Private myMailReceiveSmtpAuthentication As CMailReceiveSmtpAuthentication
    Private myDomainFilter As CMailReceiveSmtpDomainFilter
    Private myDsnResult As String
    Private myMaxConnectCount As String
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
            ' Any string is stored. IsEnable treats every value except "Off" and "False" as True,
            ' including "".
            Me.myEnable = Value
        End Set
    End Property
#End Region

#Region "SslType"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' SslType
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property SslType() As String
        Get
            Return Me.mySslType
        End Get
        Set(ByVal Value As String)
            ' The setter does not restrict SslType to the three constants.
            Me.mySslType = Value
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

#Region "SslPortNo"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' SslPortNo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property SslPortNo() As String
        Get
            Return Me.mySslPortNo
        End Get
        Set(ByVal Value As String)
            Me.mySslPortNo = Value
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
            Me.myTimeOut = Value
        End Set
    End Property
#End Region

#Region "MailReceiveSmtpAuthentication"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' MailReceiveSmtpAuthentication
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
        Get
            Return Me.myMailReceiveSmtpAuthentication
        End Get
        Set(ByVal Value As CMailReceiveSmtpAuthentication)
            Me.myMailReceiveSmtpAuthentication = Value
        End Set
    End Property
#End Region

#Region "DomainFilter"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' DomainFilter
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
        Get
            Return Me.myDomainFilter
        End Get
        Set(ByVal Value As CMailReceiveSmtpDomainFilter)
            Me.myDomainFilter = Value
        End Set
    End Property
#End Region

#Region "DsnResult"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' DsnResult
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property DsnResult() As String
        Get
            Return Me.myDsnResult
        End Get
        Set(ByVal Value As String)
            ' Any string is stored. IsDsnResult treats every value except exactly "Off" as True.
            Me.myDsnResult = Value
        End Set
    End Property
#End Region

#Region "MaxConnectCount"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' MaxConnectCount
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property MaxConnectCount() As String
        Get
            Return Me.myMaxConnectCount
        End Get
        Set(ByVal Value As String)
            Me.myMaxConnectCount = Value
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
    Public Function Copy() As CMailReceiveSmtp

        ' インスタンス生成
        Dim objClass As CMailReceiveSmtp = New CMailReceiveSmtp

        ' クラス内容をコピー
        With objClass

            ' Strings are assigned directly because they are immutable.
            .Enable = Enable
            .SslType = SslType
            .PortNo = PortNo
            .SslPortNo = SslPortNo
            .TimeOut = TimeOut
            ' Both sub-objects are cloned through their own Copy; either one being Nothing throws
            ' NullReferenceException.
            .MailReceiveSmtpAuthentication = MailReceiveSmtpAuthentication.Copy()
            .DomainFilter = DomainFilter.Copy()
            .DsnResult = DsnResult
            .MaxConnectCount = MaxConnectCount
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
    Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean

        ' The result starts as False so that each early Exit Function reports "not equal".
        Equals = False

        ' objInfo must not be Nothing, and no string field on either side may be Nothing.
        With objInfo

            ' The comparison is exact text. A new object with Enable "False" and one set through
            ' IsEnable = False ("Off") both read IsEnable False, yet compare unequal here.
            If Me.Enable.Equals(.Enable) = False Then Exit Function
            If Me.SslType.Equals(.SslType) = False Then Exit Function
            If Me.PortNo.Equals(.PortNo) = False Then Exit Function
            If Me.SslPortNo.Equals(.SslPortNo) = False Then Exit Function
            If Me.TimeOut.Equals(.TimeOut) = False Then Exit Function
            ' The sub-objects are compared by their own Equals.
            If Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False Then Exit Function
            If Me.DomainFilter.Equals(.DomainFilter) = False Then Exit Function
            If Me.DsnResult.Equals(.DsnResult) = False Then Exit Function
            If Me.MaxConnectCount.Equals(.MaxConnectCount) = False Then Exit Function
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
            ' Two texts mean off. For example, "False" (the default) and "Off" return False, while
            ' "True", "On", "off" and "" return True. No conversion is attempted, so this never
            ' throws.
            If myEnable = SslType_Off OrElse myEnable = "False" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                ' Writes "On"/"Off" rather than "True"/"False", so after any set through this
                ' property, Enable no longer holds the constructor's "False" form.
                myEnable = "On"
            Else
                myEnable = SslType_Off
            End If
        End Set
    End Property
#End Region

#Region "IsDsnResult"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' DsnResultの真偽値プロパティ　「On/Off」⇔「True/False」変換して対応
    ''' </summary>
    ''' <returns>True: 有効 False: 無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para></para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDsnResult() As Boolean
        Get
            ' Only exactly "Off" returns False. "False" or "off" would read as True here, unlike
            ' IsEnable, which also treats "False" as off.
            If myDsnResult = SslType_Off Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                ' Writes "On" or "Off", the two forms that the getter and the constructor default
                ' use.
                myDsnResult = "On"
            Else
                myDsnResult = SslType_Off
            End If
        End Set
    End Property
#End Region

#End Region

End Class
End Namespace
