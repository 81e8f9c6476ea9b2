' Mail-receive settings as XML-serializable data: server type, address, ports, user and password,
' polling and timeout values and several on/off flags, all kept as text, plus a nested
' auto-receive-check object. Every field gets its default from its initializer, so the implicit
' parameterless constructor starts with no field set to Nothing. Copy rebuilds all sixteen values
' field by field, the nested object through its own Copy. Equals compares them in the same order
' and returns False at the first mismatch. The Is* properties are Boolean views over the flag
' strings, and serialization skips them. Five of them parse "True"/"False" text, while IsReplayMdn
' and IsMdnResult map to "On"/"Off".
Namespace AdminSetting.Network
    ''' <summary>
    ''' Class3 Mail Receive
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
    Public Class CMailReceive
        ''' <summary>
        ''' Receive every 30 sec mode
        ''' </summary>
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>
        ''' Receive every 60 sec mode
        ''' </summary>
        Public Const ReceiveMode_60sec As String = "60"
        ''' <summary>
        ''' Receive every 90 sec mode
        ''' </summary>
        Public Const ReceiveMode_90sec As String = "90"
        ''' <summary>
        ''' Receive every 120 sec mode
        ''' </summary>
        Public Const ReceiveMode_120sec As String = "120"
        ''' <summary>
        ''' Receive every 150 sec mode
        ''' </summary>
        Public Const ReceiveMode_150sec As String = "150"
        ''' <summary>
        ''' Receive every 180 sec mode
        ''' </summary>
        Public Const ReceiveMode_180sec As String = "180"
        ''' <summary>
        ''' Receive every 210 sec mode
        ''' </summary>
        Public Const ReceiveMode_210sec As String = "210"
        ''' <summary>
        ''' Receive every 240 sec mode
        ''' </summary>
        Public Const ReceiveMode_240sec As String = "240"
        ''' <summary>
        ''' Receive every 270 sec mode
        ''' </summary>
        Public Const ReceiveMode_270sec As String = "270"
        ''' <summary>
        ''' Receive every 300 sec mode
        ''' </summary>
        Public Const ReceiveMode_300sec As String = "300"

        ''' <summary>
        ''' These constants are private, so callers cannot name them. The On/Off views below compare
        ''' with and assign the literals "On" and "Off", which equal these values.
        ''' </summary>
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"
        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"

        ''' <summary>
        ''' False.ToString gives "False", the same text that CStr(False) writes through IsEnable, so
        ''' defaults and converted values compare equal in Equals.
        ''' </summary>
        Private myEnable As String = False.ToString
        Private myServerType As String = ""
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myUser As String = ""
        Private myPassword As String = ""
        ''' <summary>
        ''' Auto receive defaults to on ("True"), unlike the other text flags.
        ''' </summary>
        Private myAutoReceive As String = True.ToString
        ''' <summary>
        ''' The default "15" is not one of the ReceiveMode values, which run from "30" to "300" in
        ''' steps of 30.
        ''' </summary>
        Private myPollingInterval As String = "15"
        ''' <summary>
        ''' ReplayMdn defaults to "Off", while MdnResult below defaults to "On".
        ''' </summary>
        Private myReplayMdn As String = ReplayMdn_Off
        ''' <summary>
        ''' TimeOut defaults to ReceiveMode_30sec, the only ReceiveMode constant this class uses.
        ''' </summary>
        Private myTimeOut As String = ReceiveMode_30sec
        Private myApop As String = False.ToString
        Private myUserSslTsl As String = False.ToString
        Private mySslTslPortNo As String = ""
        Private myPasswordEnable As String = False.ToString
        Private myMdnResult As String = MdnResult_On
        ''' <summary>
        ''' Created in the initializer because Copy and Equals call members on it without a Nothing
        ''' check.
        ''' </summary>
        Private myAutoReceiveCheck As Parameter.CAutoReceiveCheck = New Parameter.CAutoReceiveCheck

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

        ''' <summary>
        ''' Password is stored, copied and compared as plain text, like every other field.
        ''' </summary>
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

        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal Value As String)
                myMdnResult = Value
            End Set
        End Property

        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal Value As Parameter.CAutoReceiveCheck)
                myAutoReceiveCheck = Value
            End Set
        End Property

        Public Function Copy() As CMailReceive
            Dim obj As CMailReceive
            ' New CMailReceive runs the field initializers first, and each assignment below then
            ' overwrites a default.
            obj = New CMailReceive
            With obj
                .Enable = Me.Enable
                .ServerType = Me.ServerType
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .User = Me.User
                .Password = Me.Password
                .AutoReceive = Me.AutoReceive
                ' PollingInterval and TimeOut are copied as text, with no range check against the
                ' ReceiveMode constants.
                .PollingInterval = Me.PollingInterval
                .ReplayMdn = Me.ReplayMdn
                .TimeOut = Me.TimeOut
                .Apop = Me.Apop
                .UserSslTsl = Me.UserSslTsl
                .SslTslPortNo = Me.SslTslPortNo
                .PasswordEnable = Me.PasswordEnable
                .MdnResult = Me.MdnResult
                ' The nested object comes from AutoReceiveCheck.Copy rather than the shared
                ' reference; the strings are assigned directly because .NET strings are immutable.
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
            ' obj is just another name for objInfo. objInfo must not be Nothing, and neither may
            ' any string on this instance, because each check calls .Equals on them.
            Dim obj As CMailReceive = objInfo
            ' Comparisons are ordinal and case-sensitive, so "True" against "true" returns False
            ' here even though IsEnable reads both as True.
            If Not Me.Enable.Equals(obj.Enable) Then
                Return False
            End If
            If Not Me.ServerType.Equals(obj.ServerType) Then
                Return False
            End If
            If Not Me.ServerAddress.Equals(obj.ServerAddress) Then
                Return False
            End If
            If Not Me.PortNo.Equals(obj.PortNo) Then
                Return False
            End If
            If Not Me.User.Equals(obj.User) Then
                Return False
            End If
            ' Password is part of the comparison, so two settings that differ only in password are
            ' unequal.
            If Not Me.Password.Equals(obj.Password) Then
                Return False
            End If
            If Not Me.AutoReceive.Equals(obj.AutoReceive) Then
                Return False
            End If
            If Not Me.PollingInterval.Equals(obj.PollingInterval) Then
                Return False
            End If
            If Not Me.ReplayMdn.Equals(obj.ReplayMdn) Then
                Return False
            End If
            ' TimeOut is compared as text, so "30" and "030" are different values.
            If Not Me.TimeOut.Equals(obj.TimeOut) Then
                Return False
            End If
            If Not Me.Apop.Equals(obj.Apop) Then
                Return False
            End If
            If Not Me.UserSslTsl.Equals(obj.UserSslTsl) Then
                Return False
            End If
            If Not Me.SslTslPortNo.Equals(obj.SslTslPortNo) Then
                Return False
            End If
            If Not Me.PasswordEnable.Equals(obj.PasswordEnable) Then
                Return False
            End If
            If Not Me.MdnResult.Equals(obj.MdnResult) Then
                Return False
            End If
            ' Checked last: the nested object's own Equals decides the result only once all
            ' fifteen text fields match.
            If Not Me.AutoReceiveCheck.Equals(obj.AutoReceiveCheck) Then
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
                ' CBool accepts "True"/"False" in any case or numeric text, with "0" meaning
                ' False; any other text, including "", throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", the same form as the initializers'
                ' Boolean.ToString.
                myEnable = CStr(Value)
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
                ' Reads UserSslTsl the same way IsEnable reads Enable, so the same parse failure
                ' applies.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", so a value like "1", which reads as True, becomes
                ' "True" once written back.
                myUserSslTsl = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Convert Apop to Bool Or String
        ''' </summary>
        '''<para>true:Apop=true</para>
        '''<para>false:Apop=false</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                ' Apop defaults to "False", so this reads False on a new instance.
                Return CBool(myApop)
            End Get
            Set(ByVal Value As Boolean)
                myApop = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Convert AutoReceive to Bool Or String
        ''' </summary>
        '''<para>true:AutoReceive=true</para>
        '''<para>false:AutoReceive=false</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoReceive() As Boolean
            Get
                ' Reads True on a new instance because the initializer stores True.ToString.
                Return CBool(myAutoReceive)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through this view replaces any other text with "True" or "False".
                myAutoReceive = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Convert PasswordEnable to Bool Or String
        ''' </summary>
        '''<para>true:PasswordEnable=true</para>
        '''<para>false:PasswordEnable=false</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' PasswordEnable is separate from Password; this view never looks at the Password
                ' text.
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Convert ReplayMdn to Bool Or String
        ''' </summary>
        '''<para>true:ReplayMdn=On</para>
        '''<para>false:ReplayMdn=Off</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsReplayMdn() As Boolean
            Get
                ' This is an exact, case-sensitive match: only "On" gives True, so "on", "True"
                ' and "" all read as False and never throw.
                If myReplayMdn = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Only "On" or "Off" is written, so reading back returns the value that was set.
                If Value Then
                    myReplayMdn = "On"
                Else
                    myReplayMdn = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Convert MdnResult to Bool Or String
        ''' </summary>
        '''<para>true:MdnResult=On</para>
        '''<para>false:MdnResult=Off</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Same rule as IsReplayMdn: anything other than an exact "On" reads as False, and
                ' the default "On" reads as True.
                If myMdnResult = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing False stores "Off", which then differs from a new instance's "On" in
                ' Equals.
                If Value Then
                    myMdnResult = "On"
                Else
                    myMdnResult = "Off"
                End If
            End Set
        End Property

    End Class
End Namespace
