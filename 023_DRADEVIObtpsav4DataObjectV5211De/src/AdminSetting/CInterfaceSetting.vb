' Gathers one settings object per connection interface into a single container that is copied and
' compared as a unit. The constructor fills every slot with a fresh child object, so a new
' instance has no empty slot. Copy and Equals both visit the same six children in the same fixed
' order and hand each step to that child's own Copy or Equals. Neither method checks for Nothing.
Namespace AdminSetting

    Public Class CInterfaceSetting

        ''' <summary>
        ''' Each field holds one child object. The public setters accept any reference, including
        ''' Nothing, and Copy and Equals would then throw NullReferenceException when they reach
        ''' that child.
        ''' </summary>
        Private myParallel As AdminSetting.InterfaceSetting.CParallel
        Private myUSB As AdminSetting.InterfaceSetting.CUSB
        Private myIEEE1394 As AdminSetting.InterfaceSetting.CIEEE1394
        Private myEthernet As AdminSetting.InterfaceSetting.CEthernet
        Private myTokenRing As AdminSetting.InterfaceSetting.CTokenRing
        Private myWireless As AdminSetting.InterfaceSetting.CWireless

        Public Property Parallel() As AdminSetting.InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal Value As AdminSetting.InterfaceSetting.CParallel)
                myParallel = Value
            End Set
        End Property

        Public Property USB() As AdminSetting.InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal Value As AdminSetting.InterfaceSetting.CUSB)
                myUSB = Value
            End Set
        End Property

        Public Property IEEE1394() As AdminSetting.InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal Value As AdminSetting.InterfaceSetting.CIEEE1394)
                myIEEE1394 = Value
            End Set
        End Property

        Public Property Ethernet() As AdminSetting.InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal Value As AdminSetting.InterfaceSetting.CEthernet)
                myEthernet = Value
            End Set
        End Property

        Public Property TokenRing() As AdminSetting.InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal Value As AdminSetting.InterfaceSetting.CTokenRing)
                myTokenRing = Value
            End Set
        End Property

        Public Property Wireless() As AdminSetting.InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal Value As AdminSetting.InterfaceSetting.CWireless)
                myWireless = Value
            End Set
        End Property

        ''' <summary>
        ''' Creating every child here means Copy and Equals have an object to call into on a freshly
        ''' built container.
        ''' </summary>
        Public Sub New()
            myParallel = New AdminSetting.InterfaceSetting.CParallel
            myUSB = New AdminSetting.InterfaceSetting.CUSB
            myIEEE1394 = New AdminSetting.InterfaceSetting.CIEEE1394
            myEthernet = New AdminSetting.InterfaceSetting.CEthernet
            myTokenRing = New AdminSetting.InterfaceSetting.CTokenRing
            myWireless = New AdminSetting.InterfaceSetting.CWireless
        End Sub

        ''' <summary>
        ''' The new container's constructor first creates six default children. Each one is then
        ''' overwritten with the matching child's Copy result, so those defaults are discarded. How
        ''' deep each child copy goes depends on that child's Copy.
        ''' </summary>
        Public Function Copy() As CInterfaceSetting
            Dim objInfo As New CInterfaceSetting
            With objInfo
                .Parallel = Me.Parallel.Copy
                .USB = Me.USB.Copy
                .IEEE1394 = Me.IEEE1394.Copy
                .Ethernet = Me.Ethernet.Copy
                .TokenRing = Me.TokenRing.Copy
                .Wireless = Me.Wireless.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares child by child in a fixed order and returns False at the first mismatch. It
        ''' returns True only after all six children match. Passing Nothing throws
        ''' NullReferenceException at the first member access inside the With block. What counts as
        ''' equal for each child is decided by that child's Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                If Not Me.Parallel.Equals(.Parallel) Then
                    Return False
                End If
                If Not Me.USB.Equals(.USB) Then
                    Return False
                End If
                If Not Me.IEEE1394.Equals(.IEEE1394) Then
                    Return False
                End If
                If Not Me.Ethernet.Equals(.Ethernet) Then
                    Return False
                End If
                If Not Me.TokenRing.Equals(.TokenRing) Then
                    Return False
                End If
                If Not Me.Wireless.Equals(.Wireless) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
