' Holds WebDAV client settings for XML serialization: an On/Off enable flag, proxy and remote-care
' proxy objects, a timeout, a certification character set, an HTTP version choice, a verification
' strength object and an On/Off chunk-send flag. The constructor sets every field, so a new
' instance has no Nothing members. Copy and Equals rely on this, because they call into each field
' without null checks. Copy deep-copies the three child objects through their own Copy methods.
' The Boolean IsEnable and IsChunkSendEnable wrappers translate to and from the stored On/Off
' text.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="WebDavSetting")> _
    Public Class CWebDavSetting
#Region " Field "
        Private myEnable As String
        Private myProxy As CWebDavProxy
        Private myRemoteCareProxy As CRemoteCareProxy
        Private myTimeOut As String
        Private myCertificationCharSet As String
        Private myHTTPVersionSetting As String
        Private myVerificationStrength As CVerificationStrength
        Private myChunkSend As String

#End Region

#Region " Const "

        ''' <summary>
        ''' Stored text for the switched flags; Enable and ChunkSend hold one of these values,
        ''' though their setters accept any other text as well.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
        ''' <summary>
        ''' Public choices for CertificationCharSet; the constructor picks the Other value.
        ''' </summary>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

        ''' <summary>
        ''' Public choices for HTTPVersionSetting; new instances start at the version 1 value.
        ''' </summary>
        Public Const DEF_HTTP_VERSION_SETTING_V1 As String = "HttpV1"
        Public Const DEF_HTTP_VERSION_SETTING_V2N1 As String = "HttpV2n1"

#End Region

#Region " Property "
        <XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        <XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As CWebDavProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As CWebDavProxy)
                myProxy = Value
            End Set
        End Property
        ''' <summary>
        ''' Has no XmlElement attribute, so XmlSerializer uses the property name as the element
        ''' name, as it does for VerificationStrength.
        ''' </summary>
        Public Property RemoteCareProxy() As CRemoteCareProxy
            Get
                Return myRemoteCareProxy
            End Get
            Set(ByVal Value As CRemoteCareProxy)
                myRemoteCareProxy = Value
            End Set
        End Property
        <XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        <XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                Return myCertificationCharSet
            End Get
            Set(ByVal Value As String)
                myCertificationCharSet = Value
            End Set
        End Property
        <XmlElement(ElementName:="HTTPVersionSetting")>
        Public Property HTTPVersionSetting() As String
            Get
                Return myHTTPVersionSetting
            End Get
            Set(ByVal Value As String)
                myHTTPVersionSetting = Value
            End Set
        End Property
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get

            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        <XmlElement(ElementName:="ChunkSend")>
        Public Property ChunkSend() As String
            Get
                Return myChunkSend
            End Get
            Set(ByVal Value As String)
                myChunkSend = Value
            End Set
        End Property
#End Region

        Public Sub New()
            Me.myEnable = FUNC_STATUS_OFF
            Me.myProxy = New CWebDavProxy
            Me.myRemoteCareProxy = New CRemoteCareProxy
            ' The timeout is kept as text, and the default is "5".
            Me.myTimeOut = "5"
            Me.myCertificationCharSet = DEF_CERTIFICATIONCHARSET_OTHER
            Me.myHTTPVersionSetting = DEF_HTTP_VERSION_SETTING_V1
            Me.myVerificationStrength = New CVerificationStrength
            Me.myChunkSend = FUNC_STATUS_OFF
        End Sub

        Public Function Copy() As CWebDavSetting
            Dim objInfo As New CWebDavSetting

            objInfo.Enable = Me.Enable
            ' Proxy objects are duplicated via their own Copy rather than shared with the
            ' original.
            objInfo.Proxy = Me.Proxy.Copy
            objInfo.RemoteCareProxy = Me.RemoteCareProxy.Copy
            objInfo.TimeOut = Me.TimeOut
            objInfo.CertificationCharSet = Me.CertificationCharSet
            objInfo.HTTPVersionSetting = Me.HTTPVersionSetting
            objInfo.VerificationStrength = Me.VerificationStrength.Copy()
            objInfo.ChunkSend = Me.ChunkSend

            Return objInfo

        End Function

        ''' <summary>
        ''' Compares field by field in declaration order and returns False at the first difference.
        ''' objInfo and every field on both sides must not be Nothing, or a NullReferenceException
        ''' is raised. Strings are compared with String.Equals, which is case-sensitive, so "on" and
        ''' "On" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWebDavSetting) _
        As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                ' Child objects are compared through their own Equals methods.
                If Me.Proxy.Equals(.Proxy) = False Then Return False
                If Me.RemoteCareProxy.Equals(.RemoteCareProxy) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.CertificationCharSet.Equals(.CertificationCharSet) = False Then Return False
                If Me.HTTPVersionSetting.Equals(.HTTPVersionSetting) = False Then Return False
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If Me.ChunkSend.Equals(.ChunkSend) = False Then Return False

            End With

            Return True
        End Function

#Region "Prop Handler "
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" reads as False. Anything else reads as True, including
                ' an empty string or Nothing, which VB compares as empty text. For example, Enable
                ' = "off" gives IsEnable = True.
                If Me.myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myEnable = FUNC_STATUS_ON
                Else
                    Me.myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property
        <XmlIgnore()>
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' Follows the same rule as IsEnable: only the exact text "Off" is False, so
                ' ChunkSend = "" reports chunked sending as enabled.
                If Me.myChunkSend = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myChunkSend = FUNC_STATUS_ON
                Else
                    Me.myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
