' Keeps the mail-receive settings of one screen as fourteen string fields that XmlSerializer
' writes as text under the DataObjectV23.Device.AdminSetting.Network namespace. Yes/no values such
' as Enable or Apop are stored as the text "True" or "False". The Boolean Is* properties read and
' write those same fields and are marked XmlIgnore, so only the text form reaches the XML. Copy
' builds a new instance field by field, and the typed Equals compares every field in the same
' order. A new field therefore has to be added to the fields, Copy and Equals together.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' 受信組織を表すクラス（「管理設定-ネットワークI/F設定-SMTP受信」設定画面用）
    ''' </summary>
    <XmlType(NameSpace:="DataObjectV23.Device.AdminSetting.Network")> _
    Public Class CMailReceive

        ''' <summary>
        ''' The literal "False" and the CType(False, String) initializers below give the same text.
        ''' Enable and the other initialized flags therefore start as "False", and their Is* getters
        ''' return False on a new instance.
        ''' </summary>
        Private myEnable As String = "False"
        Private myServerType As String = ""
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myUser As String = ""
        Private myPassword As String = ""
        Private myAutoReceive As String = CType(False, String)
        Private myPollingInterval As String = ""
        Private myReplayMdn As String = ""
        ''' <summary>
        ''' The default timeout is the text "30" from ReceiveMode_30sec. The TimeOut setter does not
        ''' check the ReceiveMode_* list, so any string is stored as given.
        ''' </summary>
        Private myTimeOut As String = ReceiveMode_30sec
        Private myApop As String = CType(False, String)
        Private myUserSslTsl As String = CType(False, String)
        Private mySslTslPortNo As String = ""
        Private myPasswordEnable As String = CType(False, String)

#Region " プロパティ "

        ''' <summary>
        ''' This string form is what XmlSerializer writes. IsEnable reads the same field as a
        ''' Boolean, so a value set here must convert to Boolean or IsEnable throws.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Public Property AutoReceive() As String
            Get
                Return myAutoReceive
            End Get
            Set(ByVal Value As String)
                myAutoReceive = Value
            End Set
        End Property

        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal Value As String)
                myPollingInterval = Value
            End Set
        End Property

        Public Property ReplayMdn() As String
            Get
                Return myReplayMdn
            End Get
            Set(ByVal Value As String)
                myReplayMdn = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal Value As String)
                myApop = Value
            End Set
        End Property

        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property

        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property

        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

        ' 定数（Timeout）
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>
        ''' Timeout texts run in steps of 30, from "30" up to "300", and each is the bare number.
        ''' Comparing TimeOut with one of them is an ordinal string match, so "030" would not equal
        ''' ReceiveMode_30sec.
        ''' </summary>
        Public Const ReceiveMode_60sec As String = "60"
        Public Const ReceiveMode_90sec As String = "90"
        Public Const ReceiveMode_120sec As String = "120"
        Public Const ReceiveMode_150sec As String = "150"
        Public Const ReceiveMode_180sec As String = "180"
        Public Const ReceiveMode_210sec As String = "210"
        Public Const ReceiveMode_240sec As String = "240"
        Public Const ReceiveMode_270sec As String = "270"
        Public Const ReceiveMode_300sec As String = "300"

#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' Leaves every field at its initializer. XmlSerializer needs a public parameterless
        ''' constructor, and elements missing from the XML keep these defaults.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " 機能 "

        ''' <summary>
        ''' Strings are immutable, so handing each reference to the new instance is enough for a
        ''' fully independent copy.
        ''' </summary>
        Public Function Copy() As CMailReceive
            Dim result As New CMailReceive
            With result
                .Enable = Me.Enable
                .ServerType = Me.ServerType
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .User = Me.User
                .Password = Me.Password
                .AutoReceive = Me.AutoReceive
                .PollingInterval = Me.PollingInterval
                .ReplayMdn = Me.ReplayMdn
                .TimeOut = Me.TimeOut
                .Apop = Me.Apop
                .UserSslTsl = Me.UserSslTsl
                .SslTslPortNo = Me.SslTslPortNo
                .PasswordEnable = Me.PasswordEnable
            End With
            Return result
        End Function

        ''' <summary>
        ''' This is an Overloads, not an Overrides, so only calls typed as CMailReceive reach it;
        ''' calls through Object, or collection lookups, use reference equality instead. Each field
        ''' is compared with String.Equals, which is ordinal and case-sensitive, and the method
        ''' returns False at the first mismatch. "False" and "false" therefore differ here, although
        ''' IsEnable reads both as False. A Nothing objInfo, or a field of this instance set to
        ''' Nothing, throws NullReferenceException; a Nothing field only in objInfo just yields
        ''' False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.ServerType.Equals(.ServerType) = False Then Return False
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.User.Equals(.User) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.AutoReceive.Equals(.AutoReceive) = False Then Return False
                If Me.PollingInterval.Equals(.PollingInterval) = False Then Return False
                If Me.ReplayMdn.Equals(.ReplayMdn) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.Apop.Equals(.Apop) = False Then Return False
                If Me.UserSslTsl.Equals(.UserSslTsl) = False Then Return False
                If Me.SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
                If Me.PasswordEnable.Equals(.PasswordEnable) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' The getter converts by VB rules: "True" or "False" in any letter case, or numeric text
        ''' such as "0" or "1", converts, and any other text throws InvalidCastException.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes "True" or "False" with a capital first letter, the same
                ' text as the initializers, so values set through Is* compare equal in Equals.
                myEnable = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' This and the Is* properties below use the same conversion rules as IsEnable. ServerType,
        ''' PollingInterval, ReplayMdn and the port fields have no Boolean view.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CType(myUserSslTsl, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                Return CType(myApop, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myApop = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAutoReceive() As Boolean
            Get
                Return CType(myAutoReceive, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myAutoReceive = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CType(myPasswordEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = CType(Value, String)
            End Set
        End Property

#End Region

    End Class

End Namespace
