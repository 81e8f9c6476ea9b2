' Holds the mail receive settings of a device as an XML-serializable object. It covers server
' type, address, ports, credentials, polling interval, APOP and SSL/TLS flags, and the MDN result.
' It also holds nested settings for verification strength, automatic receive checks and printing
' of received mail. Values are kept as text, and the Is properties are XmlIgnore Boolean views
' over the same backing fields. Most flags are stored as "True"/"False", but the MDN result is
' stored as "On"/"Off". Copy and Equals both walk all fifteen stored fields, including
' PasswordEnable, the one string property excluded from XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="MailReceive")>
    Public Class CMailReceive

#Region " Const "

        ''' <summary>mail incoming interval Time (30sec) </summary>
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>mail incoming interval Time (60sec) </summary>
        Public Const ReceiveMode_60sec As String = "60"
        ''' <summary>mail incoming interval Time (90sec) </summary>
        Public Const ReceiveMode_90sec As String = "90"
        ''' <summary>mail incoming interval Time (120sec) </summary>
        Public Const ReceiveMode_120sec As String = "120"
        ''' <summary>mail incoming interval Time (150sec) </summary>
        Public Const ReceiveMode_150sec As String = "150"
        ''' <summary>mail incoming interval Time (180sec) </summary>
        Public Const ReceiveMode_180sec As String = "180"
        ''' <summary>mail incoming interval Time (210sec) </summary>
        Public Const ReceiveMode_210sec As String = "210"
        ''' <summary>mail incoming interval Time (240sec) </summary>
        Public Const ReceiveMode_240sec As String = "240"
        ''' <summary>mail incoming interval Time (270sec) </summary>
        Public Const ReceiveMode_270sec As String = "270"
        ''' <summary>mail incoming interval Time (300sec) </summary>
        Public Const ReceiveMode_300sec As String = "300"

        ''' <summary>Replay MDN setting(Only)for definite value</summary>
        Private Const ReplayMdn_On As String = "On"
        ''' <summary>Replay MDN setting(Only)for definite value</summary>
        Private Const ReplayMdn_Off As String = "Off"

        ''' <summary>Mdn Result(Only)for definite value</summary>
        Private Const MdnResult_On As String = "On"
        ''' <summary>Mdn Result(Only)for definite value</summary>
        Private Const MdnResult_Off As String = "Off"
#End Region

#Region "Variable"

        ''' <summary>
        ''' Enable starts as "False" so IsEnable can read it with CBool.
        ''' </summary>
        Private myEnable As String = "False"
        Private myServerType As String = ""
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myUser As String = ""
        Private myPassword As String = ""
        ''' <summary>
        ''' The interval defaults to the 30 text. The setter stores any text, not only the ten
        ''' ReceiveMode values.
        ''' </summary>
        Private myTimeOut As String = CMailReceive.ReceiveMode_30sec
        ''' <summary>
        ''' A Boolean False assigned to a String field is converted implicitly. Apop, UserSslTsl and
        ''' PasswordEnable therefore start as the text "False", which CBool in their Is views reads
        ''' back as False.
        ''' </summary>
        Private myApop As String = False
        Private myUserSslTsl As String = False
        Private myVerificationStrength As CVerificationStrength = New CVerificationStrength()
        Private mySslTslPortNo As String = ""
        Private myPasswordEnable As String = False

        ''' <summary>
        ''' Starts as "On", so a new instance reads IsMdnResult as True.
        ''' </summary>
        Private myMdnResult As String = CMailReceive.MdnResult_On
        ''' <summary>
        ''' Nested settings are created up front so Copy and Equals can call their members without a
        ''' Nothing check. Assigning Nothing through a property makes those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myAutoReceiveCheck As CAutoReceiveCheck = New CAutoReceiveCheck()
        Private myMailReceivePrint As CMailReceivePrint = New CMailReceivePrint()

#End Region

#Region "Eigenschaft"
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        Public Property ServerType() As String
            Set(ByVal value As String)
                myServerType = value
            End Set
            Get
                Return myServerType
            End Get
        End Property

        Public Property ServerAddress() As String
            Set(ByVal value As String)
                myServerAddress = value
            End Set
            Get
                Return myServerAddress
            End Get
        End Property

        Public Property PortNo() As String
            Set(ByVal value As String)
                myPortNo = value
            End Set
            Get
                Return myPortNo
            End Get
        End Property

        Public Property User() As String
            Set(ByVal value As String)
                myUser = value
            End Set
            Get
                Return myUser
            End Get
        End Property

        Public Property Password() As String
            Set(ByVal value As String)
                myPassword = value
            End Set
            Get
                Return myPassword
            End Get
        End Property

        Public Property TimeOut() As String
            Set(ByVal value As String)
                myTimeOut = value
            End Set
            Get
                Return myTimeOut
            End Get
        End Property

        Public Property Apop() As String
            Set(ByVal value As String)
                myApop = value
            End Set
            Get
                Return myApop
            End Get
        End Property

        Public Property UserSslTsl() As String
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
            Get
                Return myUserSslTsl
            End Get
        End Property

        Public Property VerificationStrength() As CVerificationStrength
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
            Get
                Return myVerificationStrength
            End Get
        End Property

        Public Property SslTslPortNo() As String
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
            Get
                Return mySslTslPortNo
            End Get
        End Property
        ''' <summary>
        ''' XmlIgnore keeps PasswordEnable out of the XML. After a serialize and deserialize round
        ''' trip it returns to its "False" default, even though Copy and Equals treat it like the
        ''' serialized fields.
        ''' </summary>
        <XmlIgnore()> _
        Public Property PasswordEnable() As String
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
            Get
                Return myPasswordEnable
            End Get
        End Property

        ''' <summary>
        ''' Any text is accepted here. Writing through IsMdnResult always leaves "On" or "Off".
        ''' </summary>
        Public Property MdnResult() As String
            Set(ByVal value As String)
                myMdnResult = value
            End Set
            Get
                Return myMdnResult
            End Get
        End Property

        Public Property AutoReceiveCheck() As CAutoReceiveCheck
            Set(ByVal value As CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
            Get
                Return myAutoReceiveCheck
            End Get
        End Property

        Public Property MailReceivePrint() As CMailReceivePrint
            Set(ByVal value As CMailReceivePrint)
                myMailReceivePrint = value
            End Set
            Get
                Return myMailReceivePrint
            End Get
        End Property

#End Region

#Region "Methoden"

        ''' <summary>
        ''' Copies all fifteen fields, including PasswordEnable, so an in-memory copy keeps a value
        ''' that an XML round trip would drop. Nested settings are set to what their own Copy
        ''' methods return.
        ''' </summary>
        Public Function Copy() As CMailReceive

            Dim rtn As CMailReceive = New CMailReceive()
            With rtn

                .Enable = Enable
                .ServerType = ServerType
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .User = User
                .Password = Password
                .TimeOut = TimeOut
                .Apop = Apop
                .UserSslTsl = UserSslTsl
                .VerificationStrength = VerificationStrength.Copy()
                .SslTslPortNo = SslTslPortNo
                .PasswordEnable = PasswordEnable
                .MdnResult = MdnResult
                .AutoReceiveCheck = AutoReceiveCheck.Copy()
                .MailReceivePrint = MailReceivePrint.Copy()
            End With

            Return rtn
        End Function

        ''' <summary>
        ''' Returns False at the first differing field. Strings compare ordinally and
        ''' case-sensitively, so Apop "false" and "False" differ even though both read IsApop as
        ''' False. A Nothing argument or a Nothing field throws NullReferenceException. This
        ''' overload is chosen only for arguments typed as CMailReceive.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not ServerType.Equals(.ServerType) Then
                    Return False
                End If
                If Not ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If
                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not User.Equals(.User) Then
                    Return False
                End If
                If Not Password.Equals(.Password) Then
                    Return False
                End If
                If Not TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not Apop.Equals(.Apop) Then
                    Return False
                End If
                If Not UserSslTsl.Equals(.UserSslTsl) Then
                    Return False
                End If
                If Not VerificationStrength.Equals(.VerificationStrength) Then
                    Return False
                End If
                If Not SslTslPortNo.Equals(.SslTslPortNo) Then
                    Return False
                End If
                If Not PasswordEnable.Equals(.PasswordEnable) Then
                    Return False
                End If
                If Not MdnResult.Equals(.MdnResult) Then
                    Return False
                End If
                If Not AutoReceiveCheck.Equals(.AutoReceiveCheck) Then
                    Return False
                End If
                If Not MailReceivePrint.Equals(.MailReceivePrint) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

#Region "IENABLE"
        ''' <summary>
        ''' Stores "True" or "False" and reads with CBool. Text such as "On" or "" in Enable makes
        ''' the getter throw InvalidCastException.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
            Get
                Return CBool(myEnable)
            End Get
        End Property
#End Region

#Region "USERSSLTSL"
        ''' <summary>
        ''' Uses the same CStr/CBool pairing over UserSslTsl. For example, UserSslTsl "0" reads
        ''' False and "1" reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Set(ByVal value As Boolean)
                myUserSslTsl = CStr(value)
            End Set
            Get
                Return CBool(myUserSslTsl)
            End Get
        End Property
#End Region

#Region "APOP"
        ''' <summary>
        ''' Uses the same CStr/CBool pairing over Apop. Setting True stores "True", which serializes
        ''' through the Apop string property.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Set(ByVal value As Boolean)
                myApop = CStr(value)
            End Set
            Get
                Return CBool(myApop)
            End Get
        End Property
#End Region

#Region "PASSWORDENABLE"
        ''' <summary>
        ''' Uses the same pairing over PasswordEnable. Because that field is not serialized, this
        ''' view reads False after XML deserialization unless it is set again.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Set(ByVal value As Boolean)
                myPasswordEnable = CStr(value)
            End Set
            Get
                Return CBool(myPasswordEnable)
            End Get
        End Property
#End Region

#Region "MDN_RESULT"
        ''' <summary>
        ''' Unlike the other flags, maps to "On"/"Off" text: True writes "On" and False writes
        ''' "Off". The getter is True only when MdnResult equals "On", so "True" or "" read False
        ''' rather than throwing.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myMdnResult = CMailReceive.MdnResult_On
                Else
                    myMdnResult = CMailReceive.MdnResult_Off
                End If
            End Set
            Get
                If myMdnResult = CMailReceive.MdnResult_On Then
                    Return True
                End If
                Return False
            End Get
        End Property
#End Region

    End Class
End Namespace
