' Holds one settings object for each of six interfaces: parallel, USB, IEEE 1394, Ethernet, token
' ring and wireless. The constructor fills all six slots with default instances. Copy builds a new
' holder and replaces each slot with that child's Copy result. Equals compares the six children in
' order through their own Equals and returns False on the first difference.
Namespace AdminSetting
    Public Class CInterfaceSetting

        Private myParallel As InterfaceSetting.CParallel
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal value As InterfaceSetting.CParallel)
                myParallel = value
            End Set
        End Property

        Private myUSB As InterfaceSetting.CUSB
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal value As InterfaceSetting.CUSB)
                myUSB = value
            End Set
        End Property

        Private myIEEE1394 As InterfaceSetting.CIEEE1394
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = value
            End Set
        End Property

        Private myEthernet As InterfaceSetting.CEthernet
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal value As InterfaceSetting.CEthernet)
                myEthernet = value
            End Set
        End Property

        Private myTokenRing As InterfaceSetting.CTokenRing
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal value As InterfaceSetting.CTokenRing)
                myTokenRing = value
            End Set
        End Property

        Private myWireless As InterfaceSetting.CWireless
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal value As InterfaceSetting.CWireless)
                myWireless = value
            End Set
        End Property

        ''' <summary>
        ''' Every slot is filled here so that Copy and Equals, which call into each child with no
        ''' Nothing check, work on a new object.
        ''' </summary>
        Public Sub New()
            myParallel = New InterfaceSetting.CParallel
            myUSB = New InterfaceSetting.CUSB
            myIEEE1394 = New InterfaceSetting.CIEEE1394
            myEthernet = New InterfaceSetting.CEthernet
            myTokenRing = New InterfaceSetting.CTokenRing
            myWireless = New InterfaceSetting.CWireless
        End Sub

        Public Function Copy() As CInterfaceSetting
            Dim objNewInfo As New CInterfaceSetting
            ' A leading dot targets the new object's slots, while bare names read this instance's
            ' children.
            With objNewInfo
                .Parallel = Parallel.Copy
                .USB = USB.Copy
                .IEEE1394 = IEEE1394.Copy
                .Ethernet = Ethernet.Copy
                .TokenRing = TokenRing.Copy
                .Wireless = Wireless.Copy
            End With
            Return objNewInfo
        End Function

        ''' <summary>
        ''' Overloads, not Overrides, so Object.Equals(Object) and GetHashCode keep their base
        ''' behaviour; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                ' Parallel is unqualified while the later lines use Me; both forms read this
                ' instance's property.
                If Parallel.Equals(.Parallel) = False Then Return False
                If Me.USB.Equals(.USB) = False Then Return False
                If Me.IEEE1394.Equals(.IEEE1394) = False Then Return False
                If Me.Ethernet.Equals(.Ethernet) = False Then Return False
                If Me.TokenRing.Equals(.TokenRing) = False Then Return False
                If Me.Wireless.Equals(.Wireless) = False Then Return False
            End With
            ' Reached only when all six interface settings compared equal.
            Return True
        End Function

    End Class
End Namespace
