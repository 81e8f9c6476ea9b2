' Keeps the mail-send settings as ten string fields plus four nested setting objects from the
' Parameter namespace, all written by XmlSerializer. Yes/no values are stored as "True"/"False"
' text, with XmlIgnore Boolean Is* views that convert them. Copy shares the immutable strings and
' asks each nested object for its own Copy. Equals compares fields in declaration order and hands
' the nested objects to their own Equals. How deep both operations go is therefore set by those
' nested classes.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' 送信組織を表すクラス（「管理設定-ネットワークI/F設定-SMTP送信」設定画面用）
    ''' </summary>
    <XmlType(NameSpace:="DataObjectV23.Device.AdminSetting.Network")> _
    Public Class CMailSend

        Private myEnable As String = "False"
        Private myScanSending As String = CType(False, String)
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myFrom As String = ""
        Private myReplyTo As String = ""
        Private myUserSslTsl As String = CType(False, String)
        Private mySslTslPortNo As String = ""
        Private myStatusNotify As String = CType(False, String)
        Private myTotalCounterNotify As String = CType(False, String)
        ''' <summary>
        ''' Each nested object is created with the instance, so a new CMailSend never holds Nothing
        ''' here. Copy and Equals call straight into these objects, and a setter given Nothing makes
        ''' both throw NullReferenceException.
        ''' </summary>
        Private myMdn As New CMdn
        Private myAuthentication As New CMailSendAuthentication
        ''' <summary>
        ''' The default send timeout is SendMode_60sec, the text "60", whereas the receive-side
        ''' default is "30".
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec
        Private myServerLimit As New CServerLimit
        Private myBinaryDivision As New CBinaryDivision

#Region " プロパティ "

        ''' <summary>
        ''' This text form is what is serialized; IsEnable converts it, so it must stay a Boolean
        ''' word or numeric text.
        ''' </summary>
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

        Public Property Mdn() As CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As CMdn)
                myMdn = Value
            End Set
        End Property

        Public Property Authentication() As CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As CMailSendAuthentication)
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

        Public Property ServerLimit() As CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As CServerLimit)
                myServerLimit = Value
            End Set
        End Property

        Public Property BinaryDivision() As CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property

        ' 定数（Timeout）
        Public Const SendMode_30sec As String = "30"
        ''' <summary>
        ''' The timeout texts step by 30, from "30" to "300". TimeOut stores whatever text it is
        ''' given without checking it against this list.
        ''' </summary>
        Public Const SendMode_60sec As String = "60"
        Public Const SendMode_90sec As String = "90"
        Public Const SendMode_120sec As String = "120"
        Public Const SendMode_150sec As String = "150"
        Public Const SendMode_180sec As String = "180"
        Public Const SendMode_210sec As String = "210"
        Public Const SendMode_240sec As String = "240"
        Public Const SendMode_270sec As String = "270"
        Public Const SendMode_300sec As String = "300"

#End Region

        ''' <summary>
        ''' Needed by XmlSerializer. Fields keep their initializers, including the four freshly
        ''' created nested objects, unless the XML supplies them.
        ''' </summary>
        Public Sub New()
        End Sub

#Region " 機能 "

        ''' <summary>
        ''' The strings can be shared because they are immutable. Mdn, Authentication, ServerLimit
        ''' and BinaryDivision go through their own Copy, so how far the result is independent of
        ''' this instance depends on those methods.
        ''' </summary>
        Public Function Copy() As CMailSend
            Dim result As New CMailSend
            With result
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
            Return result
        End Function

        ''' <summary>
        ''' Typed overload only, reached when the argument is declared as CMailSend. It returns
        ''' False at the first differing field. Strings compare ordinally and case-sensitively, so
        ''' "True" and "true" differ. The four nested objects give whatever result their own Equals
        ''' gives. A Nothing objInfo or a Nothing field on this instance throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.ScanSending.Equals(.ScanSending) = False Then Return False
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.From.Equals(.From) = False Then Return False
                If Me.ReplyTo.Equals(.ReplyTo) = False Then Return False
                If Me.UserSslTsl.Equals(.UserSslTsl) = False Then Return False
                If Me.SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
                If Me.StatusNotify.Equals(.StatusNotify) = False Then Return False
                If Me.TotalCounterNotify.Equals(.TotalCounterNotify) = False Then Return False
                If Me.Mdn.Equals(.Mdn) = False Then Return False
                If Me.Authentication.Equals(.Authentication) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.ServerLimit.Equals(.ServerLimit) = False Then Return False
                If Me.BinaryDivision.Equals(.BinaryDivision) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Skipped by XmlSerializer so the value appears once in the XML. The getter accepts
        ''' "True"/"False" in any case or numeric text and throws InvalidCastException for anything
        ''' else. The setter writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnable. From, ReplyTo, the addresses and the ports have no Boolean
        ''' view.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                Return CType(myScanSending, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myScanSending = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                Return CType(myStatusNotify, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myStatusNotify = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CType(myTotalCounterNotify, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myTotalCounterNotify = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CType(myUserSslTsl, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CType(Value, String)
            End Set
        End Property

#End Region

    End Class

End Namespace
