' Groups a device's host interface settings, with one sub-object each for parallel, USB, IEEE
' 1394, Ethernet, token ring and wireless, all created with defaults on construction. Copy builds
' a new container from each interface's own Copy, and Equals compares the six interfaces in the
' same order, returning False at the first difference. A new interface must be added to the
' fields, a property, Copy and Equals together.
Imports System.Xml.Serialization

Namespace AdminSetting

    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting")> _
    Public Class CInterfaceSetting

        ''' <summary>
        ''' Initialized here so each getter returns a default object before any assignment; the
        ''' public parameterless constructor below lets XmlSerializer create the container.
        ''' </summary>
        Private myParallel As InterfaceSetting.CParallel = New InterfaceSetting.CParallel
        Private myUSB As InterfaceSetting.CUSB = New InterfaceSetting.CUSB
        Private myIEEE1394 As InterfaceSetting.CIEEE1394 = New InterfaceSetting.CIEEE1394
        Private myEthernet As InterfaceSetting.CEthernet = New InterfaceSetting.CEthernet
        Private myTokenRing As InterfaceSetting.CTokenRing = New InterfaceSetting.CTokenRing
        Private myWireless As InterfaceSetting.CWireless = New InterfaceSetting.CWireless

        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal value As InterfaceSetting.CParallel)
                ' Stores the reference as given, so the caller's object is shared with this
                ' container from then on.
                myParallel = value
            End Set
        End Property

        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal value As InterfaceSetting.CUSB)
                myUSB = value
            End Set
        End Property

        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = value
            End Set
        End Property

        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal value As InterfaceSetting.CEthernet)
                myEthernet = value
            End Set
        End Property

        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal value As InterfaceSetting.CTokenRing)
                myTokenRing = value
            End Set
        End Property

        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal value As InterfaceSetting.CWireless)
                myWireless = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each property is dereferenced, so none may be Nothing; the copies replace the defaults
        ''' made by the new instance's constructor.
        ''' </summary>
        Public Function Copy() As CInterfaceSetting

            Dim objInfo As New CInterfaceSetting()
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
        ''' objInfo must not be Nothing. If only USB differs, Parallel compares equal, the USB check
        ''' returns False, and the last four interfaces are not compared.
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
