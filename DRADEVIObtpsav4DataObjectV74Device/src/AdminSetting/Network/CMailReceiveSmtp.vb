' Holds settings for receiving mail over SMTP, serialized under the type name MailReceiveSmtp.
' These cover an enable flag, the SSL mode, plain and SSL ports, a timeout, a maximum connection
' count, a DSN flag, and nested objects for authentication and domain filtering. Copy and Equals
' cover the same nine serialized properties. The Boolean views write "On"/"Off" rather than
' "True"/"False" and reuse SslType_Off as the off word. So after IsEnable is set, Enable no longer
' holds the "False" default.
Imports System.Xml.Serialization
Namespace AdminSetting.Network

    '*****************************************************************************
    ' 機能      : メールSMTP受信クラス
    '*****************************************************************************
    <XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp

        '# ifdef SSL/TLS
        Public Const SslType_Off As String = "Off" '# Off
        ''' <summary>
        ''' These are the values for SslType. SslType_Off also serves as the "Off" text for Enable
        ''' and DsnResult below.
        ''' </summary>
        Public Const SslType_SslOnly As String = "SslOnly" '# SSL/TLS Only
        Public Const SslType_SslBoth As String = "SslBoth" '# Willingly
        '# endif

        Private myEnable As String = "False"
        ''' <summary>
        ''' The field starts as "False" and becomes "On" or "Off" once IsEnable is set. So setting
        ''' IsEnable to False on a fresh instance changes Enable from "False" to "Off", and Equals
        ''' against an untouched instance then returns False.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private mySslType As String = SslType_Off
        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal value As String)
                mySslType = value
            End Set
        End Property

        ''' <summary>
        ''' The port defaults are the text "25" and "465". Nothing here checks that either parses as
        ''' a number.
        ''' </summary>
        Private myPortNo As String = "25"
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Private mySslPortNo As String = "465"
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        Private myTimeOut As String = "300"
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Private myMailReceiveSmtpAuthentication As New Parameter.CMailReceiveSmtpAuthentication
        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
        End Property

        Private myDomainFilter As New Parameter.CMailReceiveSmtpDomainFilter
        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "On". IsDsnResult treats only "Off" as False.
        ''' </summary>
        Private myDsnResult As String = "On"
        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal value As String)
                myDsnResult = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text with a default of "1", and not range-checked here.
        ''' </summary>
        Private myMaxConnectCount As String = "1"
        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal value As String)
                myMaxConnectCount = value
            End Set
        End Property

        ''' <summary>
        ''' The nested authentication and domain filter objects go through their own Copy, so the
        ''' new instance does not share their references.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp
            Dim objNew As New CMailReceiveSmtp

            objNew.Enable = Me.Enable
            objNew.SslType = Me.SslType
            objNew.PortNo = Me.PortNo
            objNew.SslPortNo = Me.SslPortNo
            objNew.TimeOut = Me.TimeOut
            objNew.MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy
            objNew.DomainFilter = Me.DomainFilter.Copy
            objNew.DsnResult = Me.DsnResult
            objNew.MaxConnectCount = Me.MaxConnectCount

            Return objNew
        End Function

        ''' <summary>
        ''' Compares strings with case-sensitive String.Equals and the two nested objects with their
        ''' own Equals. A Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean     'IsSmtpChanged()から持ってきてコンバートし直し
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.SslType.Equals(.SslType) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not Me.SslPortNo.Equals(.SslPortNo) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) Then
                    Return False
                End If
                If Not Me.DomainFilter.Equals(.DomainFilter) Then
                    Return False
                End If
                If Not Me.DsnResult.Equals(.DsnResult) Then
                    Return False
                End If
                If Not Me.MaxConnectCount.Equals(.MaxConnectCount) Then
                    Return False
                End If

                Return True
            End With
        End Function

        ''' <summary>
        ''' Only "Off" (from SslType_Off) and "False" read as False. The setter writes
        ''' "On" or "Off", not "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Example: an empty string reads True here, because it matches neither "Off" nor
                ' "False".
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property


        ''' <summary>
        ''' Unlike IsEnable, only "Off" reads False here, so "False" or an empty string reads True.
        ''' </summary>
        <XmlIgnore()> Public Property IsDsnResult() As Boolean
            Get
                If myDsnResult = SslType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' This writes "On" or "Off" like IsEnable, so DsnResult never gets "True" or
                ' "False" from this setter.
                If value Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property
    End Class

End Namespace
