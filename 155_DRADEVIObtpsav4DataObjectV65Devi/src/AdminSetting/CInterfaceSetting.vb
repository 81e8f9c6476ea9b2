' Holds the six physical and network interface setting groups of a device and supports whole-set
' duplication and comparison. Each group starts as a default instance and is exposed through a
' plain property. Copy and Equals visit the same six groups in the same order, each delegating to
' the group's own method.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.InterfaceSetting

Namespace AdminSetting
''' <summary>
''' The fields are created eagerly, so Copy and Equals work on a new instance without null checks.
''' </summary>
Public Class CInterfaceSetting


    Private myParallel As New CParallel()
    Private myUSB As New CUSB()
    Private myIEEE1394 As New CIEEE1394()
    Private myEthernet As New CEthernet()
    Private myTokenRing As New CTokenRing()
    Private myWireless As New CWireless()


#Region "Property"

    ''' <summary>
    ''' The getter returns the live reference and the setter stores any reference given, Nothing
    ''' included. A Nothing group makes Copy and Equals throw.
    ''' </summary>
    Public Property Parallel() As CParallel
        Get
            Return myParallel
        End Get
        Set(ByVal value As CParallel)
            myParallel = value
        End Set
    End Property

    Public Property USB() As CUSB
        Get
            Return myUSB
        End Get
        Set(ByVal value As CUSB)
            myUSB = value
        End Set
    End Property

    Public Property IEEE1394() As CIEEE1394
        Get
            Return myIEEE1394
        End Get
        Set(ByVal value As CIEEE1394)
            myIEEE1394 = value
        End Set
    End Property

    Public Property Ethernet() As CEthernet
        Get
            Return myEthernet
        End Get
        Set(ByVal value As CEthernet)
            myEthernet = value
        End Set
    End Property

    Public Property TokenRing() As CTokenRing
        Get
            Return myTokenRing
        End Get
        Set(ByVal value As CTokenRing)
            myTokenRing = value
        End Set
    End Property


    Public Property Wireless() As CWireless
        Get
            Return myWireless
        End Get
        Set(ByVal value As CWireless)
            myWireless = value
        End Set
    End Property


#End Region


#Region "function"

    ''' <summary>
    ''' The new instance's default groups are all replaced by the copies of this instance's groups.
    ''' </summary>
    Public Function Copy() As CInterfaceSetting

        Dim cls As New CInterfaceSetting()
        With cls

            .Parallel = Me.Parallel.Copy()
            .USB = Me.USB.Copy()
            .IEEE1394 = Me.IEEE1394.Copy()
            .Ethernet = Me.Ethernet.Copy()
            .TokenRing = Me.TokenRing.Copy()
            .Wireless = Me.Wireless.Copy()


        End With

        Return cls
    End Function

    ''' <summary>
    ''' Returns False at the first differing group. objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean

        With objInfo

            If (Me.Parallel.Equals(.Parallel) = False) Then Return False
            If (Me.USB.Equals(.USB) = False) Then Return False
            If (Me.IEEE1394.Equals(.IEEE1394) = False) Then Return False
            If (Me.Ethernet.Equals(.Ethernet) = False) Then Return False
            If (Me.TokenRing.Equals(.TokenRing) = False) Then Return False
            If (Me.Wireless.Equals(.Wireless) = False) Then Return False


        End With

        ' Reached only when all six groups matched.
        Return True
    End Function


#End Region


End Class
End Namespace
