' Holds the outgoing-mail settings as strings for XML serialization, together with nested Mdn,
' authentication, server-limit and binary-division objects. Five flags (Enable, ScanSending,
' UserSslTsl, StatusNotify, TotalCounterNotify) store "True" or "False" text. Matching Is*
' properties convert them to and from Boolean with CBool and CStr and are excluded from the XML.
' Copy creates a new instance and fills all fifteen properties, sending the four nested objects
' through their own Copy. Equals compares those fifteen properties in the same order and returns
' False at the first difference.
Namespace AdminSetting.Network
    ''' <summary>
    ''' Class3 Mail Send
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
    Public Class CMailSend
        ''' <summary>
        ''' Send every 30 sec mode
        ''' </summary>
        Public Const SendMode_30sec As String = "30"
        ''' <summary>
        ''' Send every 60 sec mode
        ''' </summary>
        Public Const SendMode_60sec As String = "60"
        ''' <summary>
        ''' Send every 90 sec mode
        ''' </summary>
        Public Const SendMode_90sec As String = "90"
        ''' <summary>
        ''' Send every 120 sec mode
        ''' </summary>
        Public Const SendMode_120sec As String = "120"
        ''' <summary>
        ''' Send every 150 sec mode
        ''' </summary>
        Public Const SendMode_150sec As String = "150"
        ''' <summary>
        ''' Send every 180 sec mode
        ''' </summary>
        Public Const SendMode_180sec As String = "180"
        ''' <summary>
        ''' Send every 210 sec mode
        ''' </summary>
        Public Const SendMode_210sec As String = "210"
        ''' <summary>
        ''' Send every 240 sec mode
        ''' </summary>
        Public Const SendMode_240sec As String = "240"
        ''' <summary>
        ''' Send every 270 sec mode
        ''' </summary>
        Public Const SendMode_270sec As String = "270"
        ''' <summary>
        ''' Send every 300 sec mode
        ''' </summary>
        Public Const SendMode_300sec As String = "300"

        ''' <summary>
        ''' False.ToString gives "False", which CBool reads back as False. The same default is used
        ''' for the other flags, so each Is* getter works on a freshly created instance without
        ''' throwing.
        ''' </summary>
        Private myEnable As String = False.ToString
        Private myScanSending As String = False.ToString
        ''' <summary>
        ''' Server address, ports, From and ReplyTo start empty and are held as free text; nothing
        ''' in this class validates the address or parses the ports.
        ''' </summary>
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myFrom As String = ""
        Private myReplyTo As String = ""
        ''' <summary>
        ''' Read by IsUserSslTsl through CBool, so it must hold text that CBool accepts, such as
        ''' "True", "False" or a number, or that getter throws.
        ''' </summary>
        Private myUserSslTsl As String = False.ToString
        Private mySslTslPortNo As String = ""
        Private myStatusNotify As String = False.ToString
        Private myTotalCounterNotify As String = False.ToString
        ''' <summary>
        ''' The nested objects are created up front so that Copy and Equals can call into them on a
        ''' default instance; assigning Nothing through their properties makes those calls throw.
        ''' </summary>
        Private myMdn As Parameter.CMdn = New Parameter.CMdn
        Private myAuthentication As Parameter.CMailSendAuthentication = New Parameter.CMailSendAuthentication
        ''' <summary>
        ''' The SendMode constants are timeouts in 30-second steps from "30" to "300", stored as
        ''' text; this default picks "60", and the TimeOut setter does not check that a value is one
        ''' of the constants.
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec
        Private myServerLimit As Parameter.CServerLimit = New Parameter.CServerLimit
        Private myBinaryDivision As Parameter.CBinaryDivision = New Parameter.CBinaryDivision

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
        ''' Strings are immutable, so assigning them is enough; the four nested objects are passed
        ''' through their own Copy instead of being assigned as the same references.
        ''' </summary>
        Public Function Copy() As CMailSend
            Dim obj As CMailSend
            obj = New CMailSend
            With obj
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
            Return obj
        End Function

        ''' <summary>
        ''' This overloads Object.Equals rather than overriding it, so collections and calls typed
        ''' as Object do not reach it. String checks are ordinal and case-sensitive, so "true" and
        ''' "True" count as different even though CBool reads both as True. Passing Nothing throws a
        ''' NullReferenceException at the first property access.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
            Dim obj As CMailSend = objInfo
            If Not Me.Enable.Equals(obj.Enable) Then
                Return False
            End If
            If Not Me.ScanSending.Equals(obj.ScanSending) Then
                Return False
            End If
            If Not Me.ServerAddress.Equals(obj.ServerAddress) Then
                Return False
            End If
            If Not Me.PortNo.Equals(obj.PortNo) Then
                Return False
            End If
            If Not Me.From.Equals(obj.From) Then
                Return False
            End If
            If Not Me.ReplyTo.Equals(obj.ReplyTo) Then
                Return False
            End If
            If Not Me.UserSslTsl.Equals(obj.UserSslTsl) Then
                Return False
            End If
            If Not Me.SslTslPortNo.Equals(obj.SslTslPortNo) Then
                Return False
            End If
            If Not Me.StatusNotify.Equals(obj.StatusNotify) Then
                Return False
            End If
            If Not Me.TotalCounterNotify.Equals(obj.TotalCounterNotify) Then
                Return False
            End If
            ' Nested settings are compared through their own Equals, so their rules decide whether
            ' these count as equal.
            If Not Me.Mdn.Equals(obj.Mdn) Then
                Return False
            End If
            If Not Me.Authentication.Equals(obj.Authentication) Then
                Return False
            End If
            If Not Me.TimeOut.Equals(obj.TimeOut) Then
                Return False
            End If
            If Not Me.ServerLimit.Equals(obj.ServerLimit) Then
                Return False
            End If
            If Not Me.BinaryDivision.Equals(obj.BinaryDivision) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Convert Enable to Bool Or String
        ''' </summary>
        '''<para>true:Enable=true</para>
        '''<para>false:Enable=false</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on a String accepts "True" or "False" in any letter case, and numeric
                ' text, where zero is False and any other number is True. Any other text throws
                ' InvalidCastException, including "" and the "On"/"Off" spelling used by
                ' CMailReceiveSmtp. For example, Enable = "1" reads True, and Enable = "On"
                ' throws.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", the same spelling as the field defaults, so a
                ' value set here always reads back through the getter without error.
                myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Convert ScanSending to Bool Or String
        ''' </summary>
        '''<para>true:ScanSending=true</para>
        '''<para>false:ScanSending=false</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                ' Follows the same CBool rules as IsEnable: "false" reads False, "-1" reads True,
                ' and "" throws InvalidCastException.
                Return CBool(myScanSending)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through this setter replaces any numeric or lower-case text with the
                ' canonical "True" or "False", which changes what Equals sees.
                myScanSending = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Convert StatusNotify to Bool Or String
        ''' </summary>
        '''<para>true:StatusNotify=true</para>
        '''<para>false:StatusNotify=false</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                ' Follows the same CBool rules as IsEnable; the field defaults to "False", so a
                ' new instance reads False.
                Return CBool(myStatusNotify)
            End Get
            Set(ByVal Value As Boolean)
                myStatusNotify = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Convert TotalCounterNotify to Bool Or String
        ''' </summary>
        '''<para>true:TotalCounterNotify=true</para>
        '''<para>false:TotalCounterNotify=false</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                ' Follows the same CBool rules as IsEnable; text that CBool rejects makes this
                ' getter throw rather than return False.
                Return CBool(myTotalCounterNotify)
            End Get
            Set(ByVal Value As Boolean)
                myTotalCounterNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Convert UserSslTsl to Bool Or String
        ''' </summary>
        '''<para>true:UserSslTsl=true</para>
        '''<para>false:UserSslTsl=false</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Follows the same CBool rules as IsEnable. It reads only the flag text;
                ' SslTslPortNo stays independent and is not cleared or checked when this changes.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
