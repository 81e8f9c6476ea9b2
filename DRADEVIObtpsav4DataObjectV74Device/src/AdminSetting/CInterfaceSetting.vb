' Groups a device's interface settings into six child objects, one per connection type (parallel,
' USB, IEEE 1394, Ethernet, token ring and wireless), each starting as its own new instance. Copy
' fills a new object from each child's Copy, and Equals stops at the first child whose Equals
' returns False.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.InterfaceSetting

Namespace AdminSetting

    Public Class CInterfaceSetting

#Region "Member definition"
        ''' <summary>
        ''' Each setter can replace one of these children with Nothing, and after that Copy and
        ''' Equals throw when they reach that child.
        ''' </summary>
        Private myParallel As New CParallel
        Private myUSB As New CUSB
        Private myIEEE1394 As New CIEEE1394
        Private myEthernet As New CEthernet
        Private myTokenRing As New CTokenRing
        Private myWireless As New CWireless
#End Region

#Region "Property definition"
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

#Region "Function definition"
        ''' <summary>
        ''' The new object's default children are overwritten slot by slot, so every child must
        ''' appear here for the copy to match the source.
        ''' </summary>
        Public Function Copy() As CInterfaceSetting
            Dim objCopy As New CInterfaceSetting
            objCopy.Parallel = Me.Parallel.Copy
            objCopy.USB = Me.USB.Copy
            objCopy.IEEE1394 = Me.IEEE1394.Copy
            objCopy.Ethernet = Me.Ethernet.Copy
            objCopy.TokenRing = Me.TokenRing.Copy
            objCopy.Wireless = Me.Wireless.Copy
            Return objCopy
        End Function


        ''' <summary>
        ''' Passing Nothing throws at the first member access. A call made through an Object-typed
        ''' reference uses the inherited Object.Equals rather than this overload.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                If Me.Parallel.Equals(.Parallel) = False Then Return False
                If Me.USB.Equals(.USB) = False Then Return False
                If Me.IEEE1394.Equals(.IEEE1394) = False Then Return False
                If Me.Ethernet.Equals(.Ethernet) = False Then Return False
                If Me.TokenRing.Equals(.TokenRing) = False Then Return False
                If Me.Wireless.Equals(.Wireless) = False Then Return False
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
