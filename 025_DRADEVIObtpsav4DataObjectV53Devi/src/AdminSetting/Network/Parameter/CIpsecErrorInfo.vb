' Describes one IPsec error record as seven text fields that XmlSerializer reads and writes
' directly. The constructor gives every field a non-null default, which Copy and Equals rely on.
' Copy clones the seven fields one for one, and Equals compares them in declaration order with
' ordinal, case-sensitive string equality. IsInitiatorError is an XmlIgnore Boolean view over
' InitiatorError that maps it to and from the public COMMON_ON and COMMON_OFF texts.
Namespace AdminSetting.Network.Parameter
    <Xml.Serialization.XmlType(TypeName:="IpsecErrorInfo")> _
    Public Class CIpsecErrorInfo

        Private myIndex As String

        Private myInitiatorError As String

        Private mySaErrorType As String

        Private myRemoteIpAddr As String

        Private myErrorStatus As String

        Private myErrorDetail As String

        Private myErrorTime As String

        ''' <summary>
        ''' COMMON_ON and COMMON_OFF are the only texts that IsInitiatorError writes into
        ''' InitiatorError, and they are public so callers can compare against them.
        ''' </summary>
        Public Const COMMON_ON = "On"
        Public Const COMMON_OFF = "Off"
        ''' <summary>
        ''' These value sets for SaErrorType, ErrorStatus and ErrorDetail are Private, so outside
        ''' code cannot refer to them and must spell the same text itself. Within the class, only
        ''' the constructor reads any of them, to set the defaults.
        ''' </summary>
        Private Const SaErrorType_Ikev1 = "Ikev1"
        Private Const SaErrorType_Ikev2 = "Ikev2"
        Private Const SaErrorType_Ipsec = "Ipsec"
        Private Const ErrorStatus_None = "None"
        Private Const ErrorStatus_NoProposalChosen = "NoProposalChosen"
        Private Const ErrorStatus_AuthFailed = "AuthFailed"
        Private Const ErrorStatus_Timeout = "Timeout"
        Private Const ErrorStatus_InvalidSyntax = "InvalidSyntax"
        Private Const ErrorStatus_Misc = "Misc"
        Private Const ErrorDetail_None = "None"
        Private Const ErrorDetail_CertNotFound = "CertNotFound"
        Private Const ErrorDetail_CertValidity = "CertValidity"
        Private Const ErrorDetail_CertPurpose = "CertPurpose"
        Private Const ErrorDetail_CertCA = "CertCA"
        Private Const ErrorDetail_CertRevocated = "CertRevocated"
        Private Const ErrorDetail_CertCannotCA = "CertCannotCA"
        Private Const ErrorDetail_CertRevocateTimeout = "CertRevocateTimeout"
        Private Const ErrorDetail_CertTooBigCRL = "CertTooBigCRL"
        Private Const ErrorDetail_CertRenegotiate = "CertRenegotiate"
        Private Const ErrorDetail_CertFormat = "CertFormat"
        Private Const ErrorDetail_CertDisable = "CertDisable"
        Private Const ErrorDetail_CertInitial = "CertInitial"
        Private Const ErrorDetail_CertBusy = "CertBusy"
        Private Const ErrorDetail_CertInternal = "CertInternal"

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property InitiatorError() As String
            Get
                Return myInitiatorError
            End Get
            Set(ByVal Value As String)
                myInitiatorError = Value
            End Set
        End Property

        Public Property SaErrorType() As String
            Get
                Return mySaErrorType
            End Get
            Set(ByVal Value As String)
                mySaErrorType = Value
            End Set
        End Property

        Public Property RemoteIpAddr() As String
            Get
                Return myRemoteIpAddr
            End Get
            Set(ByVal Value As String)
                myRemoteIpAddr = Value
            End Set
        End Property

        Public Property ErrorStatus() As String
            Get
                Return myErrorStatus
            End Get
            Set(ByVal Value As String)
                myErrorStatus = Value
            End Set
        End Property

        Public Property ErrorDetail() As String
            Get
                Return myErrorDetail
            End Get
            Set(ByVal Value As String)
                myErrorDetail = Value
            End Set
        End Property

        Public Property ErrorTime() As String
            Get
                Return myErrorTime
            End Get
            Set(ByVal Value As String)
                myErrorTime = Value
            End Set
        End Property

        Public Sub New()
			' Every new record starts with Index "1", so a list of fresh records holds duplicate
			' indexes unless each Index is set.
			myIndex = "1"
			myInitiatorError = COMMON_OFF
			mySaErrorType = SaErrorType_Ikev1
			myRemoteIpAddr = ""
			myErrorStatus = ErrorStatus_None
			myErrorDetail = ErrorDetail_None
			' The time is stored as plain text, not a parsed date. Equals therefore treats two
			' spellings of the same moment, for example with and without leading zeros, as
			' different.
			myErrorTime = "01/01/2000 00:00:00"
        End Sub

        Public Function Copy() As CIpsecErrorInfo
            Dim objResult As CIpsecErrorInfo
            objResult = New CIpsecErrorInfo()
            With objResult
                .Index = Me.Index
                .InitiatorError = Me.InitiatorError
                .SaErrorType = Me.SaErrorType
                .RemoteIpAddr = Me.RemoteIpAddr
                .ErrorStatus = Me.ErrorStatus
                .ErrorDetail = Me.ErrorDetail
                .ErrorTime = Me.ErrorTime
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing and this record's fields must be non-null. The first field
        ''' that differs ends the check with False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIpsecErrorInfo) As Boolean
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.InitiatorError.Equals(.InitiatorError) = False Then Return False
                If Me.SaErrorType.Equals(.SaErrorType) = False Then Return False
                If Me.RemoteIpAddr.Equals(.RemoteIpAddr) = False Then Return False
                If Me.ErrorStatus.Equals(.ErrorStatus) = False Then Return False
                If Me.ErrorDetail.Equals(.ErrorDetail) = False Then Return False
                If Me.ErrorTime.Equals(.ErrorTime) = False Then Return False
            End With
            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsInitiatorError() As Boolean
            Get
                ' Reading this property has a side effect: a null or empty InitiatorError is
                ' rewritten to "Off" before the test. For example, after InitiatorError = "",
                ' reading IsInitiatorError returns False and InitiatorError then returns "Off", so
                ' Equals against another record still holding "" becomes False.
                If String.IsNullOrEmpty(Me.myInitiatorError) Then
                    Me.myInitiatorError = COMMON_OFF
                End If
                ' The match is ordinal, so only exactly "On" returns True, and "on" or "ON" read
                ' as False.
                If Me.myInitiatorError.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myInitiatorError = COMMON_ON
                Else
                    Me.myInitiatorError = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
