' Gathers six interface setting objects, each kept in a private field behind a read-write
' property. The constructor creates a default object for every slot. Copy builds a new instance
' and fills each slot with that slot's own Copy result, and Equals compares the slots in the same
' order, delegating to each slot's Equals. Both methods read all six slots of this instance, so
' none may be left Nothing.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting
#End Region

Namespace AdminSetting
    Public Class CInterfaceSetting
#Region "Attributes"
        ''' <summary>
        ''' The six fields are declared with fully qualified type names, even though the Imports
        ''' above would allow shorter ones. The properties and the constructor use the same
        ''' qualified names.
        ''' </summary>
        Private myParallel As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CParallel
        Private myUSB As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CUSB
        Private myIEEE1394 As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CIEEE1394
        Private myEthernet As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CEthernet
        Private myTokenRing As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CTokenRing
        Private myWireless As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CWireless
#End Region

#Region "Properties"
        ''' <summary>
        ''' The setters store the given object as is, with no copy taken and Nothing accepted. A
        ''' Nothing slot later makes Copy or Equals throw when this instance's slot is read.
        ''' </summary>
        Public Property Parallel() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CParallel)
                myParallel = Value
            End Set
        End Property
        Public Property USB() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CUSB)
                myUSB = Value
            End Set
        End Property
        Public Property IEEE1394() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CIEEE1394)
                myIEEE1394 = Value
            End Set
        End Property
        Public Property Ethernet() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CEthernet)
                myEthernet = Value
            End Set
        End Property
        Public Property TokenRing() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CTokenRing)
                myTokenRing = Value
            End Set
        End Property
        Public Property Wireless() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CWireless)
                myWireless = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Declared without an access modifier, which makes it Public in VB. Each slot gets a new
        ''' default object, so every property reads non-Nothing until a caller sets it otherwise.
        ''' </summary>
        Sub New()
            myParallel = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CParallel
            myUSB = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CUSB
            myIEEE1394 = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CIEEE1394
            myEthernet = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CEthernet
            myTokenRing = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CTokenRing
            myWireless = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.InterfaceSetting.CWireless
        End Sub
#End Region

#Region "Methods"
        ''' <summary>
        ''' The new instance's default slots are all replaced below. How deep the copy goes depends
        ''' on each slot type's own Copy method.
        ''' </summary>
        Public Function Copy() As CInterfaceSetting
            Dim retObj As CInterfaceSetting = New CInterfaceSetting()
            With retObj
                .Parallel = Me.Parallel.Copy
                .USB = Me.USB.Copy
                .IEEE1394 = Me.IEEE1394.Copy
                .Ethernet = Me.Ethernet.Copy
                .TokenRing = Me.TokenRing.Copy
                .Wireless = Me.Wireless.Copy
            End With
            Copy = retObj
            ' Clearing the local does not affect the result already assigned to Copy on the line
            ' above.
            retObj = Nothing
        End Function
        ''' <summary>
        ''' Declared without Overrides, so comparisons made through an Object reference use the
        ''' inherited Object.Equals instead of this slot-by-slot check. objInfo must not be Nothing,
        ''' because the With block reads its members.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                ' The checks run in field order, and the first mismatch returns False. Example: if
                ' only Wireless differs, all six Equals calls run and the sixth one returns False.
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
            ' Reached only when all six slots compare equal.
            Return True
        End Function
#End Region

    End Class
End Namespace
