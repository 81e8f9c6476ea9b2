' Holds six interface setting parts from the InterfaceSetting namespace, each behind a read/write
' property. The constructor creates every part. Copy builds a new instance and swaps in each
' part's own Copy, and Equals compares the parts in declaration order, stopping at the first
' mismatch. Both Copy and Equals use every part, so no property may be left Nothing when they run.
Namespace AdminSetting
#Region " CLASS - InterfaceSetting(CInterfaceSetting) "
    '****************************************************************************
    ' <clsName>            CInterfaceSetting             </clsName>
    ' <summary>            The instance of the class of the interface information 
    '                      </summary>
    ' <createData>         2008.03.14                          </createData>
    ' <updateData>         2008.03.14                          </updateData>
    ' <remarks>            
    ' </remarks>
    '****************************************************************************
    Public Class CInterfaceSetting
        ''' <summary>
        ''' The six parts appear in this same order in the constructor, Copy and Equals. A new part
        ''' must be added to each of them as well as here.
        ''' </summary>
        Private myParallel As InterfaceSetting.CParallel
        Private myUSB As InterfaceSetting.CUSB
        Private myIEEE1394 As InterfaceSetting.CIEEE1394
        Private myEthernet As InterfaceSetting.CEthernet
        Private myTokenRing As InterfaceSetting.CTokenRing
        Private myWireless As InterfaceSetting.CWireless

        '<summary>Parallel</summary> 
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                ' Returns the stored part with no copy. Use Copy to get an instance whose parts
                ' can be changed separately.
                Return Me.myParallel
            End Get
            Set(ByVal Value As InterfaceSetting.CParallel)
                ' No validation is done here. Nothing is accepted but later makes Copy and Equals
                ' throw NullReferenceException.
                Me.myParallel = Value
            End Set
        End Property

        '<summary>Usb</summary> 
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return Me.myUSB
            End Get
            Set(ByVal Value As InterfaceSetting.CUSB)
                Me.myUSB = Value
            End Set
        End Property

        '<summary>Firewire</summary> 
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return Me.myIEEE1394
            End Get
            Set(ByVal Value As InterfaceSetting.CIEEE1394)
                Me.myIEEE1394 = Value
            End Set
        End Property

        '<summary>Ethernet</summary> 
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return Me.myEthernet
            End Get
            Set(ByVal Value As InterfaceSetting.CEthernet)
                Me.myEthernet = Value
            End Set
        End Property

        '<summary>TokenRing</summary> 
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return Me.myTokenRing
            End Get
            Set(ByVal Value As InterfaceSetting.CTokenRing)
                Me.myTokenRing = Value
            End Set
        End Property

        '<summary>Wireless</summary> 
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return Me.myWireless
            End Get
            Set(ByVal Value As InterfaceSetting.CWireless)
                Me.myWireless = Value
            End Set
        End Property

        '<summary>constructor</summary> 
        Public Sub New()
            ' Creating all six parts up front lets a new instance be copied or compared before any
            ' property has been assigned.
            Me.myParallel = New InterfaceSetting.CParallel
            Me.myUSB = New InterfaceSetting.CUSB
            Me.myIEEE1394 = New InterfaceSetting.CIEEE1394
            Me.myEthernet = New InterfaceSetting.CEthernet
            Me.myTokenRing = New InterfaceSetting.CTokenRing
            Me.myWireless = New InterfaceSetting.CWireless
        End Sub

        '<summary>copy</summary> 
        Public Function Copy() As CInterfaceSetting
            ' The default parts from the constructor are overwritten at once by the copies below.
            ' Any copy that throws stops the method before destObj is returned.
            Dim destObj As New CInterfaceSetting

            With destObj
                .Parallel = Me.Parallel.Copy
                .USB = Me.USB.Copy
                .IEEE1394 = Me.IEEE1394.Copy
                .Ethernet = Me.Ethernet.Copy
                .TokenRing = Me.TokenRing.Copy
                .Wireless = Me.Wireless.Copy
            End With

            Return destObj
        End Function

        '<summary>compare the object</summary> 
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            ' If objInfo is Nothing, the first member access throws NullReferenceException. If
            ' only the Ethernet parts differ, four part Equals calls run and the fourth returns
            ' False.
            With objInfo
                If Not Me.Parallel.Equals(.Parallel) Then Return False
                If Not Me.USB.Equals(.USB) Then Return False
                If Not Me.IEEE1394.Equals(.IEEE1394) Then Return False
                If Not Me.Ethernet.Equals(.Ethernet) Then Return False
                If Not Me.TokenRing.Equals(.TokenRing) Then Return False
                If Not Me.Wireless.Equals(.Wireless) Then Return False

            End With
            ' True only when all six parts match by their own Equals. This method takes a
            ' CInterfaceSetting, so calls through an Object reference use Object.Equals instead.
            Return True
        End Function
    End Class
#End Region

End Namespace
