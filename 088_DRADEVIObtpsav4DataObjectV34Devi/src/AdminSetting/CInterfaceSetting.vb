' Groups six interface sub-settings, Parallel, USB, IEEE1394, Ethernet, TokenRing and Wireless,
' each kept in a private field behind a read/write property. The constructor creates a default
' instance of each. Copy builds a new object and fills every member with that member's own Copy.
' Equals checks the six members in the same order and stops at the first one whose Equals returns
' False. All four places must list the same members, and both the members and the Equals argument
' must be non-Nothing, or Copy and Equals throw NullReferenceException.
Namespace AdminSetting
    Public Class CInterfaceSetting

#Region "Property変数"
        ''' <summary>
        ''' Setters store whatever they receive, including Nothing, without validation; only the
        ''' constructor makes sure each member is present on a new object.
        ''' </summary>
        Private myParallel As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CParallel
        Public Property Parallel() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CParallel)
                myParallel = value
            End Set
        End Property

        Private myUSB As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CUSB
        Public Property USB() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CUSB)
                myUSB = value
            End Set
        End Property

        Private myIEEE1394 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CIEEE1394
        Public Property IEEE1394() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CIEEE1394)
                myIEEE1394 = value
            End Set
        End Property

        Private myEthernet As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CEthernet
        Public Property Ethernet() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CEthernet)
                myEthernet = value
            End Set
        End Property

        Private myTokenRing As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CTokenRing
        Public Property TokenRing() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CTokenRing)
                myTokenRing = value
            End Set
        End Property

        Private myWireless As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CWireless
        Public Property Wireless() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CWireless)
                myWireless = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Creates the six default members; none depends on another, so their order here has no
        ''' effect.
        ''' </summary>
        Public Sub New()
            'メンバークラスの初期化
            myParallel = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CParallel
            myUSB = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CUSB
            myIEEE1394 = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CIEEE1394
            myEthernet = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CEthernet
            myTokenRing = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CTokenRing
            myWireless = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.InterfaceSetting.CWireless
        End Sub
#End Region

        ''' <summary>
        ''' The new object's constructor builds six default members, which the With block then
        ''' replaces; the copy's members are whatever each member's Copy returns, so how independent
        ''' the copy is from this object depends on those methods.
        ''' </summary>
        Public Function Copy() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.CInterfaceSetting
            Dim Temp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.CInterfaceSetting
            Temp = New _
                DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.CInterfaceSetting

            With Temp
                .Parallel = Parallel.Copy
                .USB = USB.Copy
                .IEEE1394 = IEEE1394.Copy
                .Ethernet = Ethernet.Copy
                .TokenRing = TokenRing.Copy
                .Wireless = Wireless.Copy

            End With

            ' Assigning to the function name sets the return value, as Return Temp would.
            Copy = Temp

        End Function
        ''' <summary>
        ''' Shadows hides Object.Equals by name instead of overriding it, so this comparison runs
        ''' only through a CInterfaceSetting-typed reference; calls through Object still compare
        ''' references.
        ''' </summary>
        Shadows Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                ' Example: if only Ethernet differs, Parallel, USB and IEEE1394 pass, Ethernet
                ' returns False, and TokenRing and Wireless are never checked.
                If Parallel.Equals(.Parallel) = False Then
                    Return False
                End If
                If USB.Equals(.USB) = False Then
                    Return False
                End If
                If IEEE1394.Equals(.IEEE1394) = False Then
                    Return False
                End If
                If Ethernet.Equals(.Ethernet) = False Then
                    Return False
                End If
                If TokenRing.Equals(.TokenRing) = False Then
                    Return False
                End If
                If Wireless.Equals(.Wireless) = False Then
                    Return False
                End If
            End With

            ' Reached only when all six member comparisons returned True.
            Return True
        End Function
    End Class


End Namespace
