' Bundles one settings object for each connection interface, namely parallel, USB, IEEE 1394,
' Ethernet, token ring and wireless, into a single object. The constructor fills all six with
' default instances, Copy builds a new bundle from each component's own Copy, and Equals compares
' the six in declaration order, returning False at the first component whose Equals disagrees.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.InterfaceSetting
Namespace AdminSetting
    Public Class CInterfaceSetting
        ''' <summary>
        ''' Each of the six fields starts with the constructor's default instance and changes only
        ''' through its property, whose setter stores the value unchecked, while Copy and Equals
        ''' need an instance in every slot.
        ''' </summary>
        Private myParallel As CParallel
        Public Property Parallel() As CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal value As CParallel)
                myParallel = value
            End Set
        End Property

        Private myUSB As CUSB
        Public Property USB() As CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal value As CUSB)
                myUSB = value
            End Set
        End Property

        Private myIEEE1394 As CIEEE1394
        Public Property IEEE1394() As CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal value As CIEEE1394)
                myIEEE1394 = value
            End Set
        End Property

        Private myEthernet As CEthernet
        Public Property Ethernet() As CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal value As CEthernet)
                myEthernet = value
            End Set
        End Property

        Private myTokenRing As CTokenRing
        Public Property TokenRing() As CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal value As CTokenRing)
                myTokenRing = value
            End Set
        End Property

        Private myWireless As CWireless
        Public Property Wireless() As CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal value As CWireless)
                myWireless = value
            End Set
        End Property


        Public Sub New()

            Me.myParallel = New CParallel
            Me.myUSB = New CUSB
            Me.myIEEE1394 = New CIEEE1394
            Me.myEthernet = New CEthernet
            Me.myTokenRing = New CTokenRing
            Me.myWireless = New CWireless

        End Sub

        Public Function Copy() As CInterfaceSetting
            ' The new object's six default components are all replaced below, so the result's
            ' contents come entirely from the six Copy calls.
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
        ''' objInfo must not be Nothing, since reading .Parallel from it throws; as an Overloads
        ''' method, this runs only when the argument's compile-time type is CInterfaceSetting.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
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
                ' With only Wireless differing, the five earlier comparisons pass and this sixth
                ' one returns False.
                If Not Me.Wireless.Equals(.Wireless) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
