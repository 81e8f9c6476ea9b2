' Holds settings for receiving mail over SMTP as an XML-serializable object named MailReceiveSmtp.
' It keeps an enable switch, an SSL mode, plain and SSL port numbers, a time-out, a DSN result
' switch, a maximum connection count, and authentication and domain filter children. All values
' are text, and the constructor fills every member with a non-null default, which Copy and Equals
' rely on because they call into each member. Copy clones the two children through their own Copy,
' and Equals compares all nine members in Copy's order. IsEnable and IsDsnResult are XmlIgnore
' Boolean views that write "On"/"Off", while the constructor stores Enable as "False", so the
' stored spelling depends on how the value was last set.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' MailReceiveSmtpDataObects
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp

        ''' -----------------------------------------------------------------------------
        ''' Project	 : DataObject
        ''' Class	 : MailReceiveSmtp
        ''' 
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ContensDataObects
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------

#Region "CONST"

        'SmtpSslList 
        Public Const SslType_Off As String = "Off"
        ''' <summary>
        ''' SslType texts; SslType_Off is also reused as the "Off" text of the enable and DSN
        ''' switches.
        ''' </summary>
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"

#End Region

#Region "constructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            MyBase.New()

            ' Enable starts as "False", a spelling IsEnable reads as off but never writes, since
            ' its setter uses "On"/"Off".
            myEnable = "False"
            mySslType = SslType_Off
            ' The plain and SSL ports default to the well-known SMTP port 25 and SMTPS port 465,
            ' both stored as text.
            myPortNo = "25"
            mySslPortNo = "465"
            myTimeOut = "300"

            myMailReceiveSmtpAuthentication = New Parameter.CMailReceiveSmtpAuthentication()
            myDomainFilter = New Parameter.CMailReceiveSmtpDomainFilter()
            ' The DSN result starts as "On", which IsDsnResult reads as True.
            myDsnResult = "On"
            myMaxConnectCount = "1"
        End Sub


#End Region

#Region "method"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CMailReceiveSmtp
            ' Copies the seven text members directly, since strings are immutable, and the
            ' authentication and domain filter children through their own Copy so the clone does
            ' not share them.
            Dim objInfo As New CMailReceiveSmtp
            With objInfo
                .Enable = Me.Enable
                .SslType = Me.SslType
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .TimeOut = Me.TimeOut
                .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy()
                .DomainFilter = Me.DomainFilter.Copy()
                .DsnResult = Me.DsnResult
                .MaxConnectCount = Me.MaxConnectCount
            End With

            Return objInfo
        End Function


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            ' Returns False at the first member that differs. objInfo and each member here must be
            ' non-null. Texts compare exactly, so Enable "False" from the constructor and "Off"
            ' written by IsEnable make two objects unequal, although both read IsEnable as False.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Me.SslType.Equals(.SslType)) Then
                    Return False
                End If
                If Not (Me.PortNo.Equals(.PortNo)) Then
                    Return False
                End If
                If Not (Me.SslPortNo.Equals(.SslPortNo)) Then
                    Return False
                End If
                If Not (Me.TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If
                If Not (Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication)) Then
                    Return False
                End If
                If Not (Me.DomainFilter.Equals(.DomainFilter)) Then
                    Return False
                End If
                If Not (Me.DsnResult.Equals(.DsnResult)) Then
                    Return False
                End If
                If Not (Me.MaxConnectCount.Equals(.MaxConnectCount)) Then
                    Return False
                End If
            End With
            ' Reached only when all nine members matched.
            Return True

        End Function
#End Region

#Region "Property"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myEnable As String
        ''' <summary>
        ''' Raw switch text shared with IsEnable; this setter accepts any text.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' SslType
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private mySslType As String
        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal value As String)
                mySslType = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PortNo
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myPortNo As String
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' SslPortNo
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private mySslPortNo As String
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' TimeOut
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myTimeOut As String
        ''' <summary>
        ''' Time-out as text; the constructor stores "300", and nothing here checks the range.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' MailReceiveSmtpAuthentication
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myMailReceiveSmtpAuthentication As Parameter.CMailReceiveSmtpAuthentication
        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' DomainFilter
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myDomainFilter As Parameter.CMailReceiveSmtpDomainFilter
        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' DsnResult
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myDsnResult As String
        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal value As String)
                myDsnResult = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' MaxConnectCount
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myMaxConnectCount As String
        ''' <summary>
        ''' Maximum connection count as text; there is no numeric check here, and the constructor
        ''' stores "1".
        ''' </summary>
        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal value As String)
                myMaxConnectCount = value
            End Set
        End Property

        ''' <summary>
        ''' The Boolean view is excluded from XML. Worked cases: "False" and "Off" read False, while
        ''' "True", "On", empty text and Nothing read True, since VB's = treats Nothing as empty and
        ''' empty is neither "Off" nor "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Any text other than "Off" or "False" reads as on.
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Writes "On"/"Off" rather than the constructor's "False", so setting False
                    ' turns "False" into "Off". The Boolean view stays the same, but Equals then
                    ' sees different text.
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' Only "Off" reads False here; unlike IsEnable, the text "False" reads True. Example:
        ''' DsnResult "False" gives IsDsnResult True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                If myDsnResult = SslType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the same On/Off pair as IsEnable, using SslType_Off for the "Off" text.
                If value Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
