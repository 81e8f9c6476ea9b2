' Groups six interface-port setting objects into one XML-serializable node. Each is held in a
' field that starts as a new instance and is exposed by a read/write property, and Copy and Equals
' walk all six in the same order.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.InterfaceSetting
Imports System.Xml.Serialization

Namespace AdminSetting
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting")>  _
Public Class CInterfaceSetting
    ''' <summary>
    ''' XmlSerializer requires a public parameterless constructor. The field initializers have
    ''' already filled every port field when this empty body runs.
    ''' </summary>
    Public Sub New()
    End Sub

#Region "Private Members"
    ' Copyﾒｿｯﾄﾞ用
    Private myParallel As New CParallel
    Private myUSB As New CUSB
    Private myIEEE1394 As New CIEEE1394
    Private myEthernet As New CEthernet
    Private myTokenRing As New CTokenRing
    Private myWireless As New CWireless
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' The getter returns the stored object, not a copy, and the setter keeps the caller's
    ''' reference. Assigning Nothing to any of these properties makes Copy and Equals fail with
    ''' NullReferenceException.
    ''' </summary>
    Public Property Parallel() As CParallel
        Get
            Return myParallel
        End Get
        Set(ByVal Value As CParallel)
            Me.myParallel = Value
        End Set
    End Property
    Public Property USB() As CUSB
        Get
            Return myUSB
        End Get
        Set(ByVal Value As CUSB)
            Me.myUSB = Value
        End Set
    End Property
    Public Property IEEE1394() As CIEEE1394
        Get
            Return myIEEE1394
        End Get
        Set(ByVal Value As CIEEE1394)
            Me.myIEEE1394 = Value
        End Set
    End Property
    Public Property Ethernet() As CEthernet
        Get
            Return myEthernet
        End Get
        Set(ByVal Value As CEthernet)
            Me.myEthernet = Value
        End Set
    End Property
    Public Property TokenRing() As CTokenRing
        Get
            Return myTokenRing
        End Get
        Set(ByVal Value As CTokenRing)
            Me.myTokenRing = Value
        End Set
    End Property
    Public Property Wireless() As CWireless
        Get
            Return myWireless
        End Get
        Set(ByVal Value As CWireless)
            Me.myWireless = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Builds a new CInterfaceSetting and replaces each default child with the result of that
    ''' child's own Copy, so the two instances no longer share port objects at this level.
    ''' </summary>
    Public Function Copy() As CInterfaceSetting
        Copy = New CInterfaceSetting
        With Copy
            .Parallel = Me.Parallel.Copy
            .USB = Me.USB.Copy
            .IEEE1394 = Me.IEEE1394.Copy
            .Ethernet = Me.Ethernet.Copy
            .TokenRing = Me.TokenRing.Copy
            .Wireless = Me.Wireless.Copy
        End With
    End Function

    ''' <summary>
    ''' Returns False at the first port whose Equals fails; for example, a Parallel mismatch ends
    ''' the check before USB is examined. objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
        With objInfo
            If Me.Parallel.Equals(.Parallel) = False Then Return False
            If Me.USB.Equals(.USB) = False Then Return False
            If Me.IEEE1394.Equals(.IEEE1394) = False Then Return False
            If Me.Ethernet.Equals(.Ethernet) = False Then Return False
            If Me.TokenRing.Equals(.TokenRing) = False Then Return False
            If Me.Wireless.Equals(.Wireless) = False Then Return False

            Return True
        End With
    End Function

End Class
End Namespace
