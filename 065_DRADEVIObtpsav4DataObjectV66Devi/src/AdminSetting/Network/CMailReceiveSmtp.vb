' Holds settings for receiving mail over SMTP, for XML serialization under the type name
' MailReceiveSmtp. These are an enable flag, SSL mode, plain and SSL ports, timeout,
' authentication, domain filter, DsnResult and a maximum connection count. Scalars are strings
' with preset defaults, and the authentication and domain-filter settings are nested objects
' created with the instance. Copy and Equals walk the same nine members in the same order,
' delegating to the nested objects. The two XmlIgnore Boolean views write the texts "On" and
' "Off", while Enable starts as "False".
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
    ''' <summary>
    ''' Represents CMailReceiveSmtp Class
    ''' </summary>
    ''' <br>Update History: 2011/08/15</br>
    ''' <br>Management Number: 4.1.51100.00 2011/08/15 DATA.NET 4.1</br>
    ''' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発</br>
    <XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp

        ''' <summary>
        ''' SmptSystemFuncType SslType
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        ''' <summary>
        ''' These are the texts for SslType, and mySslType defaults to Off. The setter does not
        ''' check values against these constants. The text "Off" of SslType_Off is also reused by
        ''' IsEnable and IsDsnResult.
        ''' </summary>
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"

        Private myEnable As String = "False"              'As String
        Private mySslType As String = SslType_Off  'As String
        ''' <summary>
        ''' Defaults: 25 and 465 are the usual SMTP and SMTP-over-SSL ports, and the timeout starts
        ''' as "300".
        ''' </summary>
        Private myPortNo As String = "25"                  'As String
        Private mySslPortNo As String = "465"             'As String
        Private myTimeOut As String = "300"               'As String

        ''' <summary>
        ''' Created here because the constructor is empty. Copy and Equals call into both objects,
        ''' so setting either to Nothing makes those calls throw NullReferenceException.
        ''' </summary>
        Private myMailReceiveSmtpAuthentication As CMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication           'As CMailReceiveSmtpAuthentication
        Private myDomainFilter As CMailReceiveSmtpDomainFilter = New CMailReceiveSmtpDomainFilter     'As CMailReceiveSmtpDomainFilter

        ''' <summary>
        ''' DsnResult starts as "On", so IsDsnResult reads True on a new instance. MaxConnectCount
        ''' starts as "1".
        ''' </summary>
        Private myDsnResult As String = "On"
        Private myMaxConnectCount As String = "1"


#Region " Public Properties "
        ''' <summary>
        ''' May hold "False", the default, or "On"/"Off" written through IsEnable. Equals compares
        ''' the text itself, so "False" and "Off" are unequal even though both make IsEnable read
        ''' False.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property SslType() As String
            Get
                Return Me.mySslType
            End Get
            Set(ByVal Value As String)
                Me.mySslType = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property

        Public Property SslPortNo() As String
            Get
                Return Me.mySslPortNo
            End Get
            Set(ByVal Value As String)
                Me.mySslPortNo = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property


        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                Return Me.myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthentication)
                Me.myMailReceiveSmtpAuthentication = Value
            End Set
        End Property

        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                Return Me.myDomainFilter
            End Get
            Set(ByVal Value As CMailReceiveSmtpDomainFilter)
                Me.myDomainFilter = Value
            End Set
        End Property


        Public Property DsnResult() As String
            Get
                Return Me.myDsnResult
            End Get
            Set(ByVal Value As String)
                Me.myDsnResult = Value
            End Set
        End Property

        Public Property MaxConnectCount() As String
            Get
                Return Me.myMaxConnectCount
            End Get
            Set(ByVal Value As String)
                Me.myMaxConnectCount = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' <br>Note       : Class Constructor </br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' <br>Note       : Copy </br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp
            ' Scalars are assigned directly. Authentication and the domain filter come from their
            ' own Copy, so the result does not share those references with this instance.
            Dim retInfo As CMailReceiveSmtp = New CMailReceiveSmtp

            With retInfo
                .Enable = Me.Enable
                .SslType = Me.SslType
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .TimeOut = Me.TimeOut

                .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy
                .DomainFilter = Me.DomainFilter.Copy

                .DsnResult = Me.DsnResult
                .MaxConnectCount = Me.MaxConnectCount
            End With

            Return retInfo
        End Function


        ''' <summary>
        ''' <br>Note       : The Equals method compares this instance with a specified Object.　</br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean

            ' If objInfo is Nothing, the first member access throws NullReferenceException instead
            ' of returning False.
            With objInfo

                ' Ordinal, case-sensitive comparison of the stored texts, not of their Boolean
                ' meaning.
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.SslType.Equals(.SslType)) Then Return False
                If Not (Me.PortNo.Equals(.PortNo)) Then Return False
                If Not (Me.SslPortNo.Equals(.SslPortNo)) Then Return False
                If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False

                If Not (Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication)) Then Return False
                If Not (Me.DomainFilter.Equals(.DomainFilter)) Then Return False

                If Not (Me.DsnResult.Equals(.DsnResult)) Then Return False
                If Not (Me.MaxConnectCount.Equals(.MaxConnectCount)) Then Return False

            End With

            ' Reached only when all nine members match.
            Return True
        End Function

#Region "Enable Property"
        ''' <summary>
        ''' Kept out of XML, so the flag is serialized only through Enable's text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact texts "Off" and "False" read false; every other value reads true.
                ' The setter writes "On" or "Off", not "True" or "False".
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = SslType_Off
                End If
            End Set
        End Property

#End Region

#Region "DsnResult Property"
        ''' <summary>
        ''' Unlike IsEnable, only the exact text "Off" reads False here. "False", "off" or an empty
        ''' string all read True. Example: DsnResult = "False" gives IsDsnResult = True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                If myDsnResult = SslType_Off Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only "On" or "Off", so after any assignment through this
                ' property DsnResult holds one of those two texts.
                If Value = True Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property

#End Region


    End Class
End Namespace
