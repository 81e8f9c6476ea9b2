' Holds a device's WebDAV settings under the XML type name WebDavSetting. They are an On/Off
' switch, proxy and RemoteCareProxy objects, a timeout kept as text, a certification character
' set, a verification strength object and a chunked send switch. The two switches are stored as On
' or Off strings so they appear that way in XML. IsEnable and IsChunkSendEnable give Boolean views
' of the same fields, and XmlSerializer ignores them. Copy and Equals cover the same seven
' properties in the same order, handing each nested object to its own Copy or Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="WebDavSetting")> _
    Public Class CWebDavSetting

#Region "定数定義"
        ' 機能のオン・オフ
        Private Const FUNC_STATUS_ON As String = "On"
        ''' <summary>
        ''' Off is the default for both switches, and it is the value that both Boolean getters test
        ''' against.
        ''' </summary>
        Private Const FUNC_STATUS_OFF As String = "Off"

        '文字コード定数
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        ''' <summary>
        ''' These names are Public so callers can compare CertificationCharSet against them; the
        ''' property itself accepts any string.
        ''' </summary>
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

#End Region

#Region "変数定義"

        Private myEnable As String = FUNC_STATUS_OFF
        Private myProxy As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWebDavProxy
        Private myRemoteCareProxy As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CRemoteCareProxy
        ''' <summary>
        ''' Stored as text starting at "5"; nothing in this class checks that the value is numeric.
        ''' </summary>
        Private myTimeOut As String = "5"
        ''' <summary>
        ''' A new object starts with the Other character set, not Utf8.
        ''' </summary>
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER
        Private myVerificationStrength As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CVerificationStrength
        Private myChunkSend As String = FUNC_STATUS_OFF

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' The explicit ElementName equals the property name, so renaming only the property still
        ''' writes the XML element as Enable. RemoteCareProxy and VerificationStrength carry no such
        ''' attribute and take their property names.
        ''' </summary>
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
        Public Property Proxy() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWebDavProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWebDavProxy)
                myProxy = Value
            End Set
        End Property

        Public Property RemoteCareProxy() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CRemoteCareProxy
            Get
                Return myRemoteCareProxy
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CRemoteCareProxy)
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

        Public Property VerificationStrength() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        <XmlElement(ElementName:="ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                Return myChunkSend
            End Get
            Set(ByVal Value As String)
                myChunkSend = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        Public Sub New()

        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' Strings are shared because they are immutable. Proxy, RemoteCareProxy and
        ''' VerificationStrength each receive what their own Copy returns rather than the original
        ''' reference.
        ''' </summary>
        Public Function Copy() As CWebDavSetting
            Dim wkObj As New CWebDavSetting
            With wkObj

                .Enable = Enable
                .Proxy = Proxy.Copy
                .RemoteCareProxy = RemoteCareProxy.Copy
                .TimeOut = TimeOut
                .CertificationCharSet = CertificationCharSet
                .VerificationStrength = VerificationStrength.Copy
                .ChunkSend = ChunkSend

            End With
            Return wkObj
        End Function

        ''' <summary>
        ''' Stops at the first differing property in declaration order. objInfo must not be Nothing,
        ''' and no property on either object may be Nothing, or the Equals call throws. Text
        ''' compares are ordinal, so timeouts "5" and "05" differ.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CWebDavSetting) As Boolean

            With objInfo

                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Proxy.Equals(.Proxy) Then
                    Return False
                End If

                If Not RemoteCareProxy.Equals(.RemoteCareProxy) Then
                    Return False
                End If

                If Not TimeOut.Equals(.TimeOut) Then
                    Return False
                End If

                If Not CertificationCharSet.Equals(.CertificationCharSet) Then
                    Return False
                End If

                If Not VerificationStrength.Equals(.VerificationStrength) Then
                    Return False
                End If

                If Not ChunkSend.Equals(.ChunkSend) Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

#Region "追加プロパティ"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only Off reads as disabled, so any other text, including an empty string or
                ' "False", reads as enabled. This is the opposite of CTcpipGeneral.IsIpv6Enable,
                ' which treats only a value equal to On as true.
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only On or Off, so a stored value such as "Enabled" becomes On after it
                ' passes through this setter.
                If Value = True Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' Uses the same test as IsEnable: any text other than Off counts as chunked
                ' sending switched on, including an empty string.
                If myChunkSend = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myChunkSend = FUNC_STATUS_ON
                Else
                    myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
