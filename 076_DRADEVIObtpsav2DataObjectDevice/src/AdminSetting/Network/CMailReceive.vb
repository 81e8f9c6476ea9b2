' Holds a device's mail-receive settings as an XML-serializable object in which every value, flags
' included, is kept as a string. Flag fields hold Boolean.TrueString or Boolean.FalseString text,
' and the Is-prefixed Boolean properties convert to and from that text. XmlSerializer skips those
' Boolean properties, so only the string forms reach the XML. Copy builds a new instance field by
' field and Equals compares field by field, so a field added to the class must be added to both
' methods, or Copy drops it and Equals ignores it.
Namespace AdminSetting.Network

    ''' <summary>
    ''' XmlType puts this type in the given XML namespace when XmlSerializer writes or reads it; the
    ''' element names come from the public String properties below.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CMailReceive
        ''' <summary>
        ''' Timeout choices in seconds, as text: ten steps of 30 from "30" to "300". TimeOut is a
        ''' plain String, so nothing here limits it to these values.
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
        ''' Flag fields start as Boolean.FalseString, the text "False", so the Is-prefixed getters
        ''' can parse them with CBool as soon as the object is constructed.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString  '[É[c] ON  or  OFF
        Private myServerType As String = ""   '[É[c] Åèâìë§âïœçX
        Private myServerAddress As String = ""   'ÉTÅ[ÉoÅ[ÉAÉhÉåÉX       range=-
        Private myPortNo As String = ""   'É|Å[Ég        range=-
        Private myUser As String = ""   '        range=0-
        Private myPassword As String = ""   '        range=0-
        Private myAutoReceive As String = Boolean.FalseString  '[É[c] ON  or  OFF
        Private myPollingInterval As String = ""   'É|Å[Égî‘çÜ        range=-
        Private myReplayMdn As String = ""   'É|Å[Ég        range=-
        ''' <summary>
        ''' Starts as ReceiveMode_30sec, that is "30", so two freshly constructed instances agree on
        ''' this field in Equals.
        ''' </summary>
        Private myTimeOut As String = ReceiveMode_30sec '       range=60-
        Private myApop As String = Boolean.FalseString  '[É[c] ON  or  OFF
        Private myUserSslTsl As String = Boolean.FalseString  '[É[c] ON  or  OFF
        Private mySslTslPortNo As String = ""   'É|Å[Ég        range=-
        Private myPasswordEnable As String = Boolean.FalseString '[É[c] ON  or  OFF

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property ServerType() As String       'ÉTÅ[ÉoÅ[èëéÌâìë§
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

        Public Property Password() As String      'ÉpÉXÉèÅ[Éh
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

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create the object while
        ''' reading; every default comes from the field initializers.
        ''' </summary>
        Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new instance with each of the fourteen String properties assigned from this
        ''' one. Strings are immutable, so sharing them does not link the two objects: setting a
        ''' property on either replaces its own reference only.
        ''' </summary>
        Function Copy() As CMailReceive
            Dim cClass As New CMailReceive
            With cClass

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
            Return cClass

        End Function

        ''' <summary>
        ''' This is Overloads rather than Overrides, so it runs only when the argument is typed
        ''' CMailReceive; a call through Object.Equals still uses reference equality. Each field is
        ''' compared with String.Equals, which is ordinal and case-sensitive, and the first mismatch
        ''' returns False. Example: Enable "True" here and "true" there gives False, although
        ''' IsEnable is True on both. A Nothing field on this side throws NullReferenceException,
        ''' and so does objInfo being Nothing. A Nothing field only on objInfo's side just yields
        ''' False.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.User.Equals(.User) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.AutoReceive.Equals(.AutoReceive) Then Return False
                If Not Me.PollingInterval.Equals(.PollingInterval) Then Return False
                If Not Me.ReplayMdn.Equals(.ReplayMdn) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.Apop.Equals(.Apop) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then Return False
                Return True
            End With

        End Function
        ''' <summary>
        ''' Boolean view of Enable; XmlIgnore keeps it out of the XML, so the flag is serialized
        ''' once, as text. The getter's CBool parses "True" or "False" in any letter case and gives
        ''' True for non-zero numeric text. It throws InvalidCastException on other text. The setter
        ''' stores the Boolean converted to "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
             Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Same conversion as IsEnable, applied to the UserSslTsl text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsApop() As Boolean
            Get
                Return CBool(myApop)
            End Get
            Set(ByVal Value As Boolean)
                myApop = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAutoReceive() As Boolean
            Get
                Return CBool(myAutoReceive)
            End Get
            Set(ByVal Value As Boolean)
                myAutoReceive = Value
            End Set
        End Property
        ''' <summary>
        ''' Setting IsPasswordEnable = True writes "True" into PasswordEnable, which Equals then
        ''' compares as text like any other field.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = Value
            End Set
        End Property

    End Class

End Namespace
