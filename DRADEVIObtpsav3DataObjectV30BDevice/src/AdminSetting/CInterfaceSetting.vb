' Gathers six interface setting objects (Parallel, USB, IEEE1394, Ethernet, TokenRing, Wireless)
' into one XML-serializable object. Each member is created together with the object, so a fresh
' instance holds no Nothing member. Copy builds a new object and fills each member from that
' member's own Copy. Equals compares the six members in the same fixed order and stops at the
' first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.InterfaceSetting

Namespace AdminSetting
    ''' <summary>
    ''' This attribute sets the XML type namespace that XmlSerializer uses for this class.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting")> _
    Public Class CInterfaceSetting

        ''' <summary>
        ''' Each member is created here, so the getter returns a usable object even when
        ''' deserialized XML leaves the element out. The setters accept Nothing, and Copy and Equals
        ''' call into every member without checking for it.
        ''' </summary>
        Private myParallel As New CParallel
        Public Property Parallel() As CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal Value As CParallel)
                myParallel = Value
            End Set
        End Property

        Private myUSB As New CUSB
        Public Property USB() As CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal Value As CUSB)
                myUSB = Value
            End Set
        End Property

        Private myIEEE1394 As New CIEEE1394
        Public Property IEEE1394() As CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal Value As CIEEE1394)
                myIEEE1394 = Value
            End Set
        End Property

        Private myEthernet As New CEthernet
        Public Property Ethernet() As CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal Value As CEthernet)
                myEthernet = Value
            End Set
        End Property

        Private myTokenRing As New CTokenRing
        Public Property TokenRing() As CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal Value As CTokenRing)
                myTokenRing = Value
            End Set
        End Property

        Private myWireless As New CWireless
        Public Property Wireless() As CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal Value As CWireless)
                myWireless = Value
            End Set
        End Property

        Public Function Copy() As CInterfaceSetting
            Dim returnObj As New CInterfaceSetting

            ' Each member is replaced by its own Copy, so the result does not share these six
            ' member references with the source object.
            With returnObj
                .Parallel = Me.Parallel.Copy()
                .USB = Me.USB.Copy()
                .IEEE1394 = Me.IEEE1394.Copy()
                .Ethernet = Me.Ethernet.Copy()
                .TokenRing = Me.TokenRing.Copy()
                .Wireless = Me.Wireless.Copy()
            End With

            Return returnObj
        End Function

        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            ' objInfo must not be Nothing, because every member of it is read without a check.
            With objInfo

                ' The comparisons run in declaration order and return at the first difference. For
                ' example, a USB mismatch returns False before IEEE1394 or any later member is
                ' compared.
                If Not Me.Parallel.Equals(.Parallel) Then Return False
                If Not Me.USB.Equals(.USB) Then Return False
                If Not Me.IEEE1394.Equals(.IEEE1394) Then Return False
                If Not Me.Ethernet.Equals(.Ethernet) Then Return False
                If Not Me.TokenRing.Equals(.TokenRing) Then Return False
                If Not Me.Wireless.Equals(.Wireless) Then Return False

            End With

            Return True
        End Function
    End Class
End Namespace
