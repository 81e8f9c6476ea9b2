Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.InterfaceSetting

Namespace AdminSetting
    ''' <summary>
    ''' Groups the device's connection interfaces, with one child object per interface type. The
    ''' constructor, Copy and Equals list the same six members, so a member added to one list has to
    ''' be added to the other two.
    ''' </summary>
    Public Class CInterfaceSetting
        ''' <summary>
        ''' Parallel Object Information
        ''' </summary>
        ''' <remarks></remarks>
#Region "Field"

        ''' <summary>
        ''' The setters accept Nothing even after construction. A Nothing child makes Copy and
        ''' Equals throw.
        ''' </summary>
        Private myParallel As CParallel
        Public Property Parallel() As CParallel
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myParallel
            End Get
            Set(ByVal Value As CParallel)
                Me.myParallel = Value
            End Set
        End Property

        ''' <summary>
        ''' USB Object Information
        ''' </summary>
        ''' <remarks></remarks>

        Private myUSB As CUSB
        Public Property USB() As CUSB
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myUSB
            End Get
            Set(ByVal Value As CUSB)
                Me.myUSB = Value
            End Set
        End Property


        ''' <summary>
        ''' IEEE1394 Object Information
        ''' </summary>
        ''' <remarks></remarks>

        Private myIEEE1394 As CIEEE1394
        Public Property IEEE1394() As CIEEE1394
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myIEEE1394
            End Get
            Set(ByVal Value As CIEEE1394)
                Me.myIEEE1394 = Value
            End Set
        End Property

        ''' <summary>
        ''' Ethernet Object Information
        ''' </summary>
        ''' <remarks></remarks>

        Private myEthernet As CEthernet
        Public Property Ethernet() As CEthernet
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myEthernet
            End Get
            Set(ByVal Value As CEthernet)
                Me.myEthernet = Value
            End Set
        End Property

        ''' <summary>
        ''' TokenRing Object Information
        ''' </summary>
        ''' <remarks></remarks>

        Private myTokenRing As CTokenRing
        Public Property TokenRing() As CTokenRing
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myTokenRing
            End Get
            Set(ByVal Value As CTokenRing)
                Me.myTokenRing = Value
            End Set
        End Property

        ''' <summary>
        ''' Wireless Object Information
        ''' </summary>
        ''' <remarks></remarks>

        Private myWireless As CWireless
        Public Property Wireless() As CWireless
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myWireless
            End Get
            Set(ByVal Value As CWireless)
                Me.myWireless = Value
            End Set
        End Property


#End Region

#Region "Method"
        ''' <summary>
        ''' init
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creates all six children so none is Nothing. Copy and Equals call directly into each
            ' child without checks.
            myParallel = New CParallel
            myUSB = New CUSB
            myIEEE1394 = New CIEEE1394
            myEthernet = New CEthernet
            myTokenRing = New CTokenRing
            myWireless = New CWireless
        End Sub


        ''' <summary>
        ''' Create class with plural same value, and return as return value.
        ''' </summary>
        ''' <returns>CInterfaceSetting class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CInterfaceSetting
            ' The defaults built by this constructor are thrown away as each child is replaced by
            ' the copy from this instance.
            Dim aCInterfaceSetting As New CInterfaceSetting()
            With aCInterfaceSetting
                .Parallel = Me.Parallel.Copy()
                .USB = Me.USB.Copy()
                .IEEE1394 = Me.IEEE1394.Copy()
                .Ethernet = Me.Ethernet.Copy()
                .TokenRing = Me.TokenRing.Copy()
                .Wireless = Me.Wireless.Copy()
            End With
            Return aCInterfaceSetting
        End Function

        ''' <summary>
        ''' compare from above structure.
        ''' </summary>
        ''' <param name="objInfo">argument.For CInterfaceSetting structure.</param>
        ''' <returns>equal is true,notequal is false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            ' Returns False at the first interface that differs. objInfo and every child of this
            ' instance must not be Nothing, or the call throws.
            With objInfo
                If Me.Parallel.Equals(.Parallel) = False Then
                    Return False
                End If
                If Me.USB.Equals(.USB) = False Then
                    Return False
                End If
                If Me.IEEE1394.Equals(.IEEE1394) = False Then
                    Return False
                End If
                If Me.Ethernet.Equals(.Ethernet) = False Then
                    Return False
                End If
                If Me.TokenRing.Equals(.TokenRing) = False Then
                    Return False
                End If
                If Me.Wireless.Equals(.Wireless) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
