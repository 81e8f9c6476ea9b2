' Holds six interface sub-setting objects, each created by its field initializer and exposed by a
' read/write property. Copy and Equals visit those six in declaration order, delegating to each
' sub-object's own Copy and Equals. Neither method checks any of them for Nothing.
Imports System.Xml.Serialization

Namespace AdminSetting
    Public Class CInterfaceSetting
        ''' <summary>
        ''' Initialized here so the property is non-Nothing from construction; the setter accepts
        ''' any value, including Nothing, and Copy and Equals would then fail on it.
        ''' </summary>
        Private myParallel As New InterfaceSetting.CParallel
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal Value As InterfaceSetting.CParallel)
                myParallel = Value
            End Set
        End Property

        Private myUSB As New InterfaceSetting.CUSB
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal Value As InterfaceSetting.CUSB)
                myUSB = Value
            End Set
        End Property

        Private myIEEE1394 As New InterfaceSetting.CIEEE1394
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal Value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = Value
            End Set
        End Property

        Private myEthernet As New InterfaceSetting.CEthernet
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal Value As InterfaceSetting.CEthernet)
                myEthernet = Value
            End Set
        End Property

        Private myTokenRing As New InterfaceSetting.CTokenRing
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal Value As InterfaceSetting.CTokenRing)
                myTokenRing = Value
            End Set
        End Property

        Private myWireless As New InterfaceSetting.CWireless
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal Value As InterfaceSetting.CWireless)
                myWireless = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing to do, because the six field initializers already run as part of this
        ''' constructor.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Function Copy() As CInterfaceSetting
            ' Starts from a default instance whose six sub-objects are replaced by this object's
            ' copies; a property missing from the list below would keep its fresh default.
            Dim myObj As New CInterfaceSetting
            With myObj
                .Parallel = Parallel.Copy()
                .USB = USB.Copy()
                .IEEE1394 = IEEE1394.Copy()
                .Ethernet = Ethernet.Copy()
                .TokenRing = TokenRing.Copy()
                .Wireless = Wireless.Copy()
            End With
            Return myObj
        End Function

        ''' <summary>
        ''' Overloads rather than Overrides, so only calls with a CInterfaceSetting argument reach
        ''' it. A Nothing argument raises NullReferenceException at the first member access. The
        ''' first unequal sub-object, checked in declaration order, ends the comparison with False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                If Parallel.Equals(.Parallel) = False Then Return False
                If USB.Equals(.USB) = False Then Return False
                If IEEE1394.Equals(.IEEE1394) = False Then Return False
                If Ethernet.Equals(.Ethernet) = False Then Return False
                If TokenRing.Equals(.TokenRing) = False Then Return False
                If Wireless.Equals(.Wireless) = False Then Return False
            End With
            ' Reached only after all six sub-objects compared equal.
            Return True
        End Function

    End Class
End Namespace
