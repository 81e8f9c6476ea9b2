' Records one error entry as seven text fields serialized under the IpsecErrorInfo element name.
' Every field starts from a constant or fixed text, so a new instance already describes an entry
' whose status and detail are "None". Copy and Equals walk the same seven fields in the same
' order, and because all of them are strings, Copy's plain assignments give an independent
' instance. IsInitiatorError is a Boolean view of InitiatorError that XML skips.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="IpsecErrorInfo")>
    Public Class CIpsecErrorInfo

#Region "Fields"
        ''' <summary>
        ''' Index is text starting at "1". Equals compares it as a string, so "1" and "01" are
        ''' different entries.
        ''' </summary>
        Private myIndex As String = "1"
        ''' <summary>
        ''' Only the exact text "On" makes IsInitiatorError true; the field starts as "Off".
        ''' </summary>
        Private myInitiatorError As String = COMMON_OFF
        ''' <summary>
        ''' Starts as "Ikev1". The private SaErrorType constants name the texts this class defines
        ''' for this field, though the setter accepts any string.
        ''' </summary>
        Private mySaErrorType As String = SaErrorType_Ikev1
        Private myRemoteIpAddr As String = ""
        Private myErrorStatus As String = ErrorStatus_None
        Private myErrorDetail As String = ErrorDetail_None
        ''' <summary>
        ''' The time is stored as plain text, not as a date value. Equals compares characters, so
        ''' the same moment written in two formats counts as different.
        ''' </summary>
        Private myErrorTime As String = "01/01/2000 00:00:00"
#End Region

#Region "Property"
        Public Property Index() As String
            Get
                Return myIndex
            End Get

            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property InitiatorError() As String
            Get
                Return myInitiatorError
            End Get

            Set(ByVal value As String)
                myInitiatorError = value
            End Set
        End Property

        Public Property SaErrorType() As String
            Get
                Return mySaErrorType
            End Get

            Set(ByVal value As String)
                mySaErrorType = value
            End Set
        End Property

        Public Property RemoteIpAddr() As String
            Get
                Return myRemoteIpAddr
            End Get

            Set(ByVal value As String)
                myRemoteIpAddr = value
            End Set
        End Property

        Public Property ErrorStatus() As String
            Get
                Return myErrorStatus
            End Get

            Set(ByVal value As String)
                myErrorStatus = value
            End Set
        End Property

        Public Property ErrorDetail() As String
            Get
                Return myErrorDetail
            End Get

            Set(ByVal value As String)
                myErrorDetail = value
            End Set
        End Property

        Public Property ErrorTime() As String
            Get
                Return myErrorTime
            End Get

            Set(ByVal value As String)
                myErrorTime = value
            End Set
        End Property

#End Region

#Region "Const"
        ''' <summary>
        ''' Public so callers can test InitiatorError against the same texts that IsInitiatorError
        ''' uses.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Private Const SaErrorType_Ikev1 As String = "Ikev1"
        Private Const SaErrorType_Ikev2 As String = "Ikev2"
        Private Const SaErrorType_Ipsec As String = "Ipsec"

        ''' <summary>
        ''' These are the private texts for ErrorStatus, and the group below holds those for
        ''' ErrorDetail. The properties themselves accept any string.
        ''' </summary>
        Private Const ErrorStatus_None As String = "None"
        Private Const ErrorStatus_NoProposalChosen As String = "NoProposalChosen"
        Private Const ErrorStatus_AuthFailed As String = "AuthFailed"
        Private Const ErrorStatus_Timeout As String = "Timeout"
        Private Const ErrorStatus_InvalidSyntax As String = "InvalidSyntax"
        Private Const ErrorStatus_Misc As String = "Misc"

        Private Const ErrorDetail_None As String = "None"
        Private Const ErrorDetail_CertNotFound As String = "CertNotFound"
        Private Const ErrorDetail_CertValidity As String = "CertValidity"
        Private Const ErrorDetail_CertPurpose As String = "CertPurpose"
        Private Const ErrorDetail_CertCA As String = "CertCA"
        Private Const ErrorDetail_CertRevocated As String = "CertRevocated"
        Private Const ErrorDetail_CertCannotCA As String = "CertCannotCA"
        Private Const ErrorDetail_CertRevocateTimeout As String = "CertRevocateTimeout"
        Private Const ErrorDetail_CertTooBigCRL As String = "CertTooBigCRL"
        Private Const ErrorDetail_CertRenegotiate As String = "CertRenegotiate"
        Private Const ErrorDetail_CertFormat As String = "CertFormat"
        Private Const ErrorDetail_CertDisable As String = "CertDisable"
        Private Const ErrorDetail_CertInitial As String = "CertInitial"
        Private Const ErrorDetail_CertBusy As String = "CertBusy"
        Private Const ErrorDetail_CertInternal As String = "CertInternal"
#End Region

#Region "Method"
        ''' <summary>
        ''' Each field is assigned into a fresh instance. Strings are immutable, so the copy shares
        ''' no mutable state with this one.
        ''' </summary>
        Public Function Copy() As CIpsecErrorInfo
            Dim cpy As New CIpsecErrorInfo

            With cpy
                .Index = Index
                .InitiatorError = InitiatorError
                .SaErrorType = SaErrorType
                .RemoteIpAddr = RemoteIpAddr
                .ErrorStatus = ErrorStatus
                .ErrorDetail = ErrorDetail
                .ErrorTime = ErrorTime
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' Checks fields in declaration order and returns False at the first mismatch. objInfo must
        ''' not be Nothing, and neither may this instance's fields, since each check calls Equals on
        ''' them. Comparison is ordinal, so "none" does not equal "None".
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIpsecErrorInfo) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not InitiatorError.Equals(.InitiatorError) Then
                    Return False
                End If
                If Not SaErrorType.Equals(.SaErrorType) Then
                    Return False
                End If
                If Not RemoteIpAddr.Equals(.RemoteIpAddr) Then
                    Return False
                End If
                If Not ErrorStatus.Equals(.ErrorStatus) Then
                    Return False
                End If
                If Not ErrorDetail.Equals(.ErrorDetail) Then
                    Return False
                End If
                If Not ErrorTime.Equals(.ErrorTime) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Method(IsInitiatorError)"
        <XmlIgnore()>
        Public Property IsInitiatorError() As Boolean
            Get
                ' Reading has a side effect: a null or empty InitiatorError is stored back as
                ' "Off". After one read, the InitiatorError property and Equals see "Off" instead
                ' of the empty text.
                If String.IsNullOrEmpty(myInitiatorError) Then
                    myInitiatorError = COMMON_OFF
                End If
                ' String.Equals is case-sensitive, so for example "on" reads as false.
                If myInitiatorError.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get

            Set(ByVal value As Boolean)
                ' Writes only "On" or "Off", replacing whatever text InitiatorError held before.
                If value = True Then
                    myInitiatorError = COMMON_ON
                Else
                    myInitiatorError = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
