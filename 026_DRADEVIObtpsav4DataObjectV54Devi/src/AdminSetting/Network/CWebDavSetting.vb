' Holds the WebDAV client settings for XML serialization. These are an on/off switch and a
' chunked-send switch stored as "On"/"Off" text, a timeout kept as text (default "5"), a
' certificate character-set choice (default "Other"), and child objects for the WebDAV proxy, the
' remote-care proxy and verification strength. IsEnable and IsChunkSendEnable are XmlIgnore
' Boolean views over the two switches. Copy builds a new instance using each child's own Copy, and
' Equals compares all seven values in order, returning False at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' The serialized type name is "WebDavSetting" instead of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="WebDavSetting")> _
    Public Class CWebDavSetting
        '機能ON/OFF:On
        Private Const FUNC_STATUS_ON As String = "On"

        '機能ON/OFF:Off
        Private Const FUNC_STATUS_OFF As String = "Off"

        ''' <summary>
        ''' CA証明書2 Utf8
        ''' </summary>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"

        ''' <summary>
        ''' CA証明書2 その他
        ''' </summary>
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

        ''' <summary>
        ''' Both switches start at "Off", so a new instance reads as disabled through the Boolean
        ''' views.
        ''' </summary>
        Private myEnable As String = FUNC_STATUS_OFF
        Private myProxy As New CWebDavProxy
        Private myRemoteCareProxy As New CRemoteCareProxy
        ''' <summary>
        ''' The timeout is kept as text, with no numeric or range check in this class.
        ''' </summary>
        Private myTimeOut As String = "5"
        ''' <summary>
        ''' Starts as DEF_CERTIFICATIONCHARSET_OTHER. DEF_CERTIFICATIONCHARSET_UTF8 is the other
        ''' declared choice, but the setter accepts any text.
        ''' </summary>
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER
        Private myVerificationStrength As New CVerificationStrength
        Private myChunkSend As String = FUNC_STATUS_OFF

        ''' <summary>Web Dav setting mode</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>Web Dav set Proxy mode active</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As CWebDavProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As CWebDavProxy)
                myProxy = Value
            End Set
        End Property

        ''' <summary>
        ''' No XmlElement attribute is set here or on VerificationStrength, so the serializer uses
        ''' the property name as the element name.
        ''' </summary>
        Public Property RemoteCareProxy() As CRemoteCareProxy
            Get
                Return myRemoteCareProxy
            End Get
            Set(ByVal Value As CRemoteCareProxy)
                myRemoteCareProxy = Value
            End Set
        End Property

        ''' <summary>Web Dav time out</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>CA Certification  SSL/TLS settings</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                Return myCertificationCharSet
            End Get
            Set(ByVal Value As String)
                myCertificationCharSet = Value
            End Set
        End Property

        ''' <summary>
        ''' It will be issued by the SSL Client server if you set a certificate settings at WebDAV server
        ''' </summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>Chunk Send Enavle/Disable</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                Return myChunkSend
            End Get
            Set(ByVal Value As String)
                myChunkSend = Value
            End Set
        End Property

        Public Function Copy() As CWebDavSetting
            Dim Instance As New CWebDavSetting
            With Instance
                .Enable = Enable
                ' Each child is taken through its own Copy, so the new instance does not receive
                ' the source's child objects.
                .Proxy = Proxy.Copy()
                .RemoteCareProxy = RemoteCareProxy.Copy()
                .TimeOut = TimeOut
                .CertificationCharSet = CertificationCharSet
                .VerificationStrength = VerificationStrength.Copy()
                .ChunkSend = ChunkSend
            End With
            Return Instance
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and every string and child of this instance must be set,
        ''' because members are called on each of them.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not Proxy.Equals(.Proxy) Then Return False
                If Not RemoteCareProxy.Equals(.RemoteCareProxy) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not CertificationCharSet.Equals(.CertificationCharSet) Then Return False
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not ChunkSend.Equals(.ChunkSend) Then Return False
            End With
            ' Reached only when all seven values match.
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only text equal to "Off" reads False, so an empty string or "on" reads True.
                ' This is the opposite default from CSsdpSetting, where only "On" reads True.
                Return _
                    If(myEnable = FUNC_STATUS_OFF, False, True)
            End Get
            Set(ByVal Value As Boolean)
                ' Always stores one of the two constants. The CStr call leaves that string
                ' unchanged.
                myEnable = CStr(If(Value = True, FUNC_STATUS_ON, FUNC_STATUS_OFF))
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' ChunkSend follows the same rule: anything except "Off" counts as enabled.
                Return _
                    If(myChunkSend = FUNC_STATUS_OFF, False, True)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "On" or "Off", matching the form Equals compares against.
                myChunkSend = CStr(If(Value = True, FUNC_STATUS_ON, FUNC_STATUS_OFF))
            End Set
        End Property

    End Class
End Namespace
