' Records one IPsec error entry as strings for XML serialization: index, initiator flag,
' security-association kind, remote address, status, detail and time. The constructor fills every
' field with a default so that Copy and Equals can call string methods on them. Copy duplicates
' the fields and Equals compares them in declaration order. IsInitiatorError, excluded from XML,
' maps the "On"/"Off" initiator text to a Boolean.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' [Error]要素パラメータクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> Public Class CIpsecErrorInfo

#Region "メンバ変数"

        ''' <summary>
        ''' Held as text rather than a number, so "1" and "01" compare unequal in Equals.
        ''' </summary>
        Private myIndex As String
        Private myInitiatorError As String
        Private mySaErrorType As String
        Private myRemoteIpAddr As String
        Private myErrorStatus As String
        Private myErrorDetail As String
        ''' <summary>
        ''' Kept as text and never parsed here, so it is compared by its exact characters.
        ''' </summary>
        Private myErrorTime As String

#End Region

#Region "定数"

        ''' <summary>
        ''' Public so that callers can write InitiatorError directly with the same texts
        ''' IsInitiatorError uses.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' The SaErrorType, ErrorStatus and ErrorDetail constants are private and are used here
        ''' only as constructor defaults; the properties accept any text.
        ''' </summary>
        Private Const SaErrorType_Ikev1 As String = "Ikev1"
        Private Const SaErrorType_Ikev2 As String = "Ikev2"
        Private Const SaErrorType_Ipsec As String = "Ipsec"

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

#Region "プロパティ"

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

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Status and detail start as "None" and the remote address starts empty. Every field
            ' is non-null, which Equals relies on because it calls Equals on each field.
            myIndex = "1"
            myInitiatorError = COMMON_OFF
            mySaErrorType = SaErrorType_Ikev1
            myRemoteIpAddr = ""
            myErrorStatus = ErrorStatus_None
            myErrorDetail = ErrorDetail_None
            ' A fixed timestamp text that is compared character by character and never parsed.
            myErrorTime = "01/01/2000 00:00:00"
        End Sub

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIpsecErrorInfo
            ' All fields are immutable strings, so copying the references yields an independent
            ' object.
            Dim objInfo As New CIpsecErrorInfo()
            With objInfo
                .Index = Me.Index
                .InitiatorError = Me.InitiatorError
                .SaErrorType = Me.SaErrorType
                .RemoteIpAddr = Me.RemoteIpAddr
                .ErrorStatus = Me.ErrorStatus
                .ErrorDetail = Me.ErrorDetail
                .ErrorTime = Me.ErrorTime
            End With
            Return objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIpsecErrorInfo) As Boolean
            ' objInfo must not be Nothing. The comparisons use ordinal, case-sensitive
            ' String.Equals and stop at the first difference, so two entries that differ only in
            ' ErrorTime are unequal.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.InitiatorError.Equals(.InitiatorError) Then Return False
                If Not Me.SaErrorType.Equals(.SaErrorType) Then Return False
                If Not Me.RemoteIpAddr.Equals(.RemoteIpAddr) Then Return False
                If Not Me.ErrorStatus.Equals(.ErrorStatus) Then Return False
                If Not Me.ErrorDetail.Equals(.ErrorDetail) Then Return False
                If Not Me.ErrorTime.Equals(.ErrorTime) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

        <XmlIgnore()> Public Property IsInitiatorError() As Boolean
            Get
                ' As in CIke2.IsEntry, the getter writes "Off" into a null or empty field, so just
                ' reading this property can change InitiatorError.
                If String.IsNullOrEmpty(myInitiatorError) Then myInitiatorError = COMMON_OFF
                ' Requires an exact match, so "on" or "ON" reads as False.
                If myInitiatorError.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Only "On" or "Off" is ever written back.
                If Value Then
                    myInitiatorError = COMMON_ON
                Else
                    myInitiatorError = COMMON_OFF
                End If
            End Set
        End Property

    End Class 'CIpsecErrorInfo

End Namespace
