' Holds a device's mail-send settings as an XML-serializable object: flags and addresses as
' strings, plus four nested Parameter objects (Mdn, Authentication, ServerLimit and
' BinaryDivision). The constructor creates all four nested objects. Copy and Equals both reach
' into them through their own Copy and Equals, so they depend on those references not being
' Nothing. Flag fields hold Boolean.TrueString or Boolean.FalseString text, and the XmlIgnore'd
' Is-prefixed properties convert that text to and from Boolean. A field added later has to go into
' both Copy and Equals as well.
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CMailSend
        ''' <summary>
        ''' Timeout choices in seconds, as text from "30" to "300" in steps of 30; TimeOut is a
        ''' plain String, so nothing here restricts it to these.
        ''' </summary>
        Public Const SendMode_30sec As String = "30"
        Public Const SendMode_60sec As String = "60"
        Public Const SendMode_90sec As String = "90"
        Public Const SendMode_120sec As String = "120"
        Public Const SendMode_150sec As String = "150"
        Public Const SendMode_180sec As String = "180"
        Public Const SendMode_210sec As String = "210"
        Public Const SendMode_240sec As String = "240"
        Public Const SendMode_270sec As String = "270"
        Public Const SendMode_300sec As String = "300"
        ''' <summary>
        ''' Flags start as "False" (Boolean.FalseString) so the Is-prefixed getters can parse them
        ''' with CBool right after construction.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString  '[É[c] ON  or  OFF
        Private myScanSending As String = Boolean.FalseString  '[É[c] ON  or  OFF
        Private myServerAddress As String = ""   'ÉTÅ[ÉoÅ[ÉAÉhÉåÉX       range=-
        Private myPortNo As String = ""   'É|Å[Ég        range=-
        Private myFrom As String = ""   '        range=-
        Private myReplyTo As String = ""   '        range=-
        Private myUserSslTsl As String = Boolean.FalseString   '[É[c] ON  or  OFF
        Private mySslTslPortNo As String = ""   'É|Å[Ég        range=-
        Private myStatusNotify As String = Boolean.FalseString  '[É[c] ON  or  OFF
        Private myTotalCounterNotify As String = Boolean.FalseString  '[É[c] ON  or  OFF
        ''' <summary>
        ''' The four object fields have no initializer. The constructor fills them, so they are
        ''' Nothing only if a caller assigns Nothing through a setter, and Copy and Equals would
        ''' then throw NullReferenceException.
        ''' </summary>
        Private myMdn As Parameter.CMdn   '[É[c] Å¶âìZÍÇZÇbÉgÇπÇ¡ÇØ
        Private myAuthentication As Parameter.CMailSendAuthentication '[É[c] Å¶âìZÍÇZÇbÉgÇπÇ¡ÇØ
        ''' <summary>
        ''' Starts at SendMode_60sec ("60"), whereas CMailReceive starts its timeout at its
        ''' 30-second constant.
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec      '[É[c]
        Private myServerLimit As Parameter.CServerLimit    '[É[c] Å¶âìZÍÇZÇbÉgÇπÇ¡ÇØ
        Private myBinaryDivision As Parameter.CBinaryDivision '[É[c] Å¶âìZÍÇZÇbÉgÇπÇ¡ÇØ


        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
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

        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property

        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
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

        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal Value As String)
                myStatusNotify = Value
            End Set
        End Property
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property
        Public Property Mdn() As Parameter.CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As Parameter.CMdn)
                myMdn = Value
            End Set
        End Property
        Public Property Authentication() As Parameter.CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As Parameter.CMailSendAuthentication)
                myAuthentication = Value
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

        Public Property ServerLimit() As Parameter.CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As Parameter.CServerLimit)
                myServerLimit = Value
            End Set
        End Property

        Public Property BinaryDivision() As Parameter.CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As Parameter.CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property

        ''' <summary>
        ''' Creates the nested objects up front so Copy, Equals and callers can reach their members
        ''' without a Nothing check; the parameterless form is also what XmlSerializer requires.
        ''' </summary>
        Sub New()
            myMdn = New Parameter.CMdn
            myAuthentication = New Parameter.CMailSendAuthentication
            myServerLimit = New Parameter.CServerLimit
            myBinaryDivision = New Parameter.CBinaryDivision
        End Sub

        ''' <summary>
        ''' The new instance's constructor makes fresh nested objects, which this method then
        ''' overwrites with the result of each nested object's own Copy. The strings are assigned
        ''' directly because they are immutable. How deep the nested copies go is decided by those
        ''' Copy methods.
        ''' </summary>
        Function Copy() As CMailSend
            Dim cClass As New CMailSend
            With cClass
                .Enable = Me.Enable
                .ScanSending = Me.ScanSending
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .From = Me.From
                .ReplyTo = Me.ReplyTo
                .UserSslTsl = Me.UserSslTsl
                .SslTslPortNo = Me.SslTslPortNo
                .StatusNotify = Me.StatusNotify
                .TotalCounterNotify = Me.TotalCounterNotify
                .Mdn = Me.Mdn.Copy
                .Authentication = Me.Authentication.Copy
                .TimeOut = Me.TimeOut
                .ServerLimit = Me.ServerLimit.Copy
                .BinaryDivision = Me.BinaryDivision.Copy
            End With
            Return cClass

        End Function

        ''' <summary>
        ''' Compares the eleven String fields with case-sensitive ordinal String.Equals and the four
        ''' nested objects with their own Equals, returning False at the first difference. This is
        ''' Overloads rather than Overrides, so a call with an Object-typed argument reaches
        ''' Object.Equals instead. Example: PortNo "25" against "025" returns False, though both
        ''' parse to the same number. A Nothing field or nested object on this side throws
        ''' NullReferenceException, and so does objInfo being Nothing.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ScanSending.Equals(.ScanSending) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.From.Equals(.From) Then Return False
                If Not Me.ReplyTo.Equals(.ReplyTo) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not Me.StatusNotify.Equals(.StatusNotify) Then Return False
                If Not Me.TotalCounterNotify.Equals(.TotalCounterNotify) Then Return False
                If Not Me.Mdn.Equals(.Mdn) Then Return False
                If Not Me.Authentication.Equals(.Authentication) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.ServerLimit.Equals(.ServerLimit) Then Return False
                If Not Me.BinaryDivision.Equals(.BinaryDivision) Then Return False
                Return True
            End With

        End Function
        ''' <summary>
        ''' Boolean view of Enable, skipped by XmlSerializer so only the string is written. CBool
        ''' accepts "True" or "False" in any case and numeric text, and throws InvalidCastException
        ''' on other text; the setter writes "True" or "False".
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
        ''' ScanSending follows the same conversion; assigning IsScanSending = False writes "False",
        ''' the same text as the field's default.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsScanSending() As Boolean
            Get
                Return CBool(myScanSending)
            End Get
            Set(ByVal Value As Boolean)
                myScanSending = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
                Public Property IsStatusNotify() As Boolean
            Get
                Return CBool(myStatusNotify)
            End Get
            Set(ByVal Value As Boolean)
                myStatusNotify = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CBool(myTotalCounterNotify)
            End Get
            Set(ByVal Value As Boolean)
                myTotalCounterNotify = Value
            End Set
        End Property
        ''' <summary>
        ''' UserSslTsl gets a Boolean view here, but SslTslPortNo has none and stays text only.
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
    End Class

End Namespace
