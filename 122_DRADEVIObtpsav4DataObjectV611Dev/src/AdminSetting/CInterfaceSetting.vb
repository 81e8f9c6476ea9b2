' Holds one settings object for each of six connection types: parallel, USB, IEEE 1394, Ethernet,
' token ring and wireless. Each is created at construction and exposed through a read/write
' property. Copy and Equals walk the same six components in the same order and delegate to each
' component's own Copy and Equals, so a component added here needs a line in both.
Namespace AdminSetting
Public Class CInterfaceSetting
    Private myParallel As New InterfaceSetting.CParallel
    Private myUSB As New InterfaceSetting.CUSB
    Private myIEEE1394 As New InterfaceSetting.CIEEE1394
    Private myEthernet As New InterfaceSetting.CEthernet
    Private myTokenRing As New InterfaceSetting.CTokenRing
    Private myWireless As New InterfaceSetting.CWireless

    ''' <summary>
    ''' Getters return, and setters store, the reference itself, so changing a returned component
    ''' changes this object as well.
    ''' </summary>
    Public Property Parallel() As InterfaceSetting.CParallel
        Get
            Return Me.myParallel
        End Get
        Set(ByVal value As InterfaceSetting.CParallel)
            Me.myParallel = value
        End Set
    End Property
    Public Property USB() As InterfaceSetting.CUSB
        Get
            Return Me.myUSB
        End Get
        Set(ByVal value As InterfaceSetting.CUSB)
            Me.myUSB = value
        End Set
    End Property
    Public Property IEEE1394() As InterfaceSetting.CIEEE1394
        Get
            Return Me.myIEEE1394
        End Get
        Set(ByVal value As InterfaceSetting.CIEEE1394)
            Me.myIEEE1394 = value
        End Set
    End Property
    Public Property Ethernet() As InterfaceSetting.CEthernet
        Get
            Return Me.myEthernet
        End Get
        Set(ByVal value As InterfaceSetting.CEthernet)
            Me.myEthernet = value
        End Set
    End Property
    Public Property TokenRing() As InterfaceSetting.CTokenRing
        Get
            Return Me.myTokenRing
        End Get
        Set(ByVal value As InterfaceSetting.CTokenRing)
            Me.myTokenRing = value
        End Set
    End Property
    Public Property Wireless() As InterfaceSetting.CWireless
        Get
            Return Me.myWireless
        End Get
        Set(ByVal value As InterfaceSetting.CWireless)
            Me.myWireless = value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' All six components of the new target are replaced with this object's component copies, so
    ''' none of the target's default components survive. A Nothing component here raises
    ''' NullReferenceException.
    ''' </summary>
    Public Function Copy() As CInterfaceSetting
        Dim objTarget As New CInterfaceSetting

        With objTarget
            .Parallel = Me.Parallel.Copy
            .USB = Me.USB.Copy
            .IEEE1394 = Me.IEEE1394.Copy
            .Ethernet = Me.Ethernet.Copy
            .TokenRing = Me.TokenRing.Copy
            .Wireless = Me.Wireless.Copy

        End With

        Return objTarget
    End Function

    ''' <summary>
    ''' Returns False at the first component whose Equals reports a difference. objInfo must not be
    ''' Nothing. As an Overloads member it is not used for comparisons made through Object.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
        With objInfo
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
