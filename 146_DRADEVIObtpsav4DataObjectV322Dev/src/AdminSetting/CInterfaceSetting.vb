' Holds six interface setting sections, one per field, each created at construction and exposed as
' a read/write property that hands out and stores the live reference. Copy and Equals walk the six
' sections in the same order. Copy builds a new instance from each section's own Copy, and Equals
' stops at the first section that differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.InterfaceSetting

Namespace AdminSetting

    Public Class CInterfaceSetting

#Region "Variables"
        Private myParallel As New CParallel
        Private myUSB As New CUSB
        Private myIEEE1394 As New CIEEE1394
        Private myEthernet As New CEthernet
        Private myTokenRing As New CTokenRing
        Private myWireless As New CWireless
#End Region

#Region "Properties"
        Public Property Parallel() As CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal Value As CParallel)
                myParallel = Value
            End Set
        End Property

        Public Property USB() As CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal Value As CUSB)
                myUSB = Value
            End Set
        End Property


        Public Property IEEE1394() As CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal Value As CIEEE1394)
                myIEEE1394 = Value
            End Set
        End Property

        Public Property Ethernet() As CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal Value As CEthernet)
                myEthernet = Value
            End Set
        End Property

        Public Property TokenRing() As CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal Value As CTokenRing)
                myTokenRing = Value
            End Set
        End Property

        Public Property Wireless() As CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal Value As CWireless)
                myWireless = Value
            End Set
        End Property
#End Region

#Region "Functions"

        ''' <summary>
        ''' The default sections of the new instance are replaced by the copies. A
        ''' NullReferenceException is raised if any section of Me was set to Nothing, since its Copy
        ''' is called without a check.
        ''' </summary>
        Public Function Copy() As CInterfaceSetting
            Dim objCopy As New CInterfaceSetting
            With objCopy
                .Parallel = Me.Parallel.Copy
                .USB = Me.USB.Copy
                .IEEE1394 = Me.IEEE1394.Copy
                .Ethernet = Me.Ethernet.Copy
                .TokenRing = Me.TokenRing.Copy
                .Wireless = Me.Wireless.Copy
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' This overloads Equals, so a call through an Object reference still compares references.
        ''' objInfo must not be Nothing. Example: if only Wireless differs, the first five checks
        ''' pass and the sixth returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                'CParallel
                If Not Me.Parallel.Equals(.Parallel) Then Return False
                'USB
                If Not Me.USB.Equals(.USB) Then Return False
                'IEEE1394
                If Not Me.IEEE1394.Equals(.IEEE1394) Then Return False
                'Ethernet
                If Not Me.Ethernet.Equals(.Ethernet) Then Return False
                'CTokenRing
                If Not Me.TokenRing.Equals(.TokenRing) Then Return False
                'CWireless
                If Not Me.Wireless.Equals(.Wireless) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
