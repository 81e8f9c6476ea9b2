' Holds the mail receive settings (server, account, polling, timeout, SSL/TLS, APOP and MDN
' options) for XmlSerializer under the type name MailReceive. Every value, flags and numbers
' included, is stored as a string, and the constructor fills each field so none starts as Nothing.
' Copy carries the fifteen strings across and clones the auto receive check child, and the typed
' Equals compares the same sixteen members in order. Its XmlIgnore Boolean properties give flag
' views. Most convert with CBool and CStr, but the two MDN ones map to the text "On"/"Off", so the
' two kinds of flag use different stored text.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Mail Receive
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive

#Region " Const Definitions "

        ''' <summary>
        ''' Timeout choices in seconds as text, 30 to 300 in steps of 30, ten in all; TimeOut
        ''' defaults to the 30 second one, and its setter does not check against this list.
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
        ''' Private text values for the MDN flags; IsReplayMdn and IsMdnResult compare against "On"
        ''' exactly, so any other stored text reads as False.
        ''' </summary>
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"

        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"

#End Region

#Region " Member Variables "
        'members
        Private myEnable As String
        Private myServerType As String
        Private myServerAddress As String
        Private myPortNo As String
        Private myUser As String
        ''' <summary>
        ''' The password is held, copied and compared as plain text like every other field.
        ''' </summary>
        Private myPassword As String
        Private myAutoReceive As String
        ''' <summary>
        ''' Polling interval as text with default "15"; no unit or range is applied in this class.
        ''' </summary>
        Private myPollingInterval As String
        ''' <summary>
        ''' Stored as "On"/"Off" rather than Boolean text, unlike Enable, Apop or AutoReceive.
        ''' </summary>
        Private myReplayMdn As String
        Private myTimeOut As String
        Private myApop As String
        Private myUserSslTsl As String
        ''' <summary>
        ''' SSL/TLS port kept apart from PortNo; it starts as String.Empty.
        ''' </summary>
        Private mySslTslPortNo As String
        Private myPasswordEnable As String
        Private myMdnResult As String
        ''' <summary>
        ''' Child object created in the constructor and cloned in Copy; Equals hands its comparison
        ''' to the child's own Equals call.
        ''' </summary>
        Private myAutoReceiveCheck As Parameter.CAutoReceiveCheck

#End Region

#Region " Properties "

        ''' <summary>MailReceive</summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>Server Type</summary>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        ''' <summary>Server Address</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>Port Number</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary> User Name</summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        ''' <summary>Mail reception Password</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>Auto Receive</summary>
        Public Property AutoReceive() As String
            Get
                Return myAutoReceive
            End Get
            Set(ByVal value As String)
                myAutoReceive = value
            End Set
        End Property

        ''' <summary>Polling interval</summary>
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal value As String)
                myPollingInterval = value
            End Set
        End Property

        ''' <summary>Relay MDN</summary>
        Public Property ReplayMdn() As String
            Get
                Return myReplayMdn
            End Get
            Set(ByVal value As String)
                myReplayMdn = value
            End Set
        End Property

        ''' <summary>Time out</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>apop</summary>
        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal value As String)
                myApop = value
            End Set
        End Property

        ''' <summary>SSL</summary>
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property

        ''' <summary>Port Number SSL</summary>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property

        ''' <summary>PasswordEnable</summary>
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property

        ''' <summary>Mdn Result</summary>
        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal value As String)
                myMdnResult = value
            End Set
        End Property

        ''' <summary>
        ''' Auto Receive Check
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal value As Parameter.CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaults are receiving off, empty server and account data, auto receive "True",
            ' polling "15", reply MDN "Off", timeout "30", APOP, SSL/TLS and password flags
            ' "False", and MDN result "On". XmlSerializer runs this first, so these values remain
            ' for elements the XML lacks.
            myEnable = "False"
            myServerType = String.Empty
            myServerAddress = String.Empty
            myPortNo = String.Empty
            myUser = String.Empty
            myPassword = String.Empty
            ' CStr(True) yields "True", the same text IsAutoReceive writes, so a later CBool reads
            ' it back as True.
            myAutoReceive = CStr(True)
            myPollingInterval = "15"
            myReplayMdn = ReplayMdn_Off
            myTimeOut = ReceiveMode_30sec
            myApop = CStr(False)
            myUserSslTsl = CStr(False)
            mySslTslPortNo = String.Empty
            myPasswordEnable = CStr(False)
            myMdnResult = MdnResult_On
            myAutoReceiveCheck = New Parameter.CAutoReceiveCheck
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CMailReceive
            ' Starts from a new object whose constructor defaults are then overwritten member by
            ' member, so no default survives into the clone.
            Dim content As New CMailReceive
            With content
                'パラメータ
                .Enable = Enable
                .ServerType = ServerType
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .User = User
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
                ' Only the child needs its own Copy; the strings are immutable, so sharing them
                ' cannot let one object's edit reach the other.
                .AutoReceiveCheck = AutoReceiveCheck.Copy
            End With
            Return content
        End Function

        ''' <summary>
        ''' Overload picked only for a CMailReceive-typed argument. Comparisons are ordinal and
        ''' case-sensitive, so a flag stored as "True" by one path and "true" by another compares as
        ''' different even though CBool reads both as True. A Nothing argument, or a Nothing string
        ''' field on this object, throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If ServerType.Equals(.ServerType) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If User.Equals(.User) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
                If AutoReceive.Equals(.AutoReceive) = False Then Return False
                If PollingInterval.Equals(.PollingInterval) = False Then Return False
                If ReplayMdn.Equals(.ReplayMdn) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If Apop.Equals(.Apop) = False Then Return False
                If UserSslTsl.Equals(.UserSslTsl) = False Then Return False
                If SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
                If PasswordEnable.Equals(.PasswordEnable) = False Then Return False
                If MdnResult.Equals(.MdnResult) = False Then Return False
                If AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region " Obsolete Property "

        ''' <summary>
        '''  MailReceive
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any letter case or numeric text; text such as
                ' "On" throws InvalidCastException, so Enable must hold Boolean text for this view
                ' to work.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        '''  SSL
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsUserSslTsl() As Boolean
            Get
                ' Same CBool conversion over the SSL/TLS flag, which defaults to "False" and so
                ' reads False.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = CStr(value)
            End Set
        End Property

        ''' <summary>
        '''  apop
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsApop() As Boolean
            Get
                ' Apop defaults to CStr(False), so a new object reads False here.
                Return CBool(myApop)
            End Get
            Set(ByVal value As Boolean)
                myApop = CStr(value)
            End Set
        End Property

        ''' <summary>
        '''  Auto Receive
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsAutoReceive() As Boolean
            Get
                ' AutoReceive defaults to "True", so a new object reads True here.
                Return CBool(myAutoReceive)
            End Get
            Set(ByVal value As Boolean)
                myAutoReceive = CStr(value)
            End Set
        End Property

        ''' <summary>
        '''  PasswordEnable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsPasswordEnable() As Boolean
            Get
                ' A stored value like "1" reads True here but stays "1" in the field; only the
                ' setter rewrites it as "True" or "False".
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                myPasswordEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        '''  ReplayMdn
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsReplayMdn() As Boolean
            Get
                ' Only the exact text "On" gives True; "on", "True" or any other text gives False,
                ' and this view never throws, unlike the CBool-based ones.
                If myReplayMdn = ReplayMdn_On Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", never "True"/"False", so the stored text stays in the form
                ' the getter tests for.
                If value = True Then
                    myReplayMdn = ReplayMdn_On
                Else
                    myReplayMdn = ReplayMdn_Off
                End If

            End Set
        End Property

        ''' <summary>
        ''' Transfer.of the MDN response to a remote machine
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsMdnResult() As Boolean
            Get
                ' Same exact "On" test as IsReplayMdn; the default "On" reads as True.
                If myMdnResult = MdnResult_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
