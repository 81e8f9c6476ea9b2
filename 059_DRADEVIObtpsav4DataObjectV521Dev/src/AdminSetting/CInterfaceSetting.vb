' Groups a device's interface settings (parallel, USB, IEEE 1394, Ethernet, token ring and
' wireless) as six sub-objects from the InterfaceSetting namespace, each behind a read/write
' property. Copy builds a new instance and replaces all six members with each member's own Copy
' result. Equals compares the same six in order and returns False at the first mismatch. Option
' Strict On forbids implicit narrowing conversions and late binding in this file.
Option Explicit On 
Option Strict On

Namespace AdminSetting
Public Class CInterfaceSetting

#Region "Private Variables"
    ''' <summary>
    ''' The fields are created inline, so a new object starts with six default members. None of them
    ''' is Nothing unless a setter later stores Nothing.
    ''' </summary>
    Private myParallel As New InterfaceSetting.CParallel
    Private myUSB As New InterfaceSetting.CUSB
    Private myIEEE1394 As New InterfaceSetting.CIEEE1394
    Private myEthernet As New InterfaceSetting.CEthernet
    Private myTokenRing As New InterfaceSetting.CTokenRing
    Private myWireless As New InterfaceSetting.CWireless
#End Region

#Region "Public Property"
    ' Parallel
    Public Property Parallel() As InterfaceSetting.CParallel
        Get
            Return myParallel
        End Get
        Set(ByVal Value As InterfaceSetting.CParallel)
            myParallel = Value
        End Set
    End Property

    ' USB
    Public Property USB() As InterfaceSetting.CUSB
        Get
            Return myUSB
        End Get
        Set(ByVal Value As InterfaceSetting.CUSB)
            myUSB = Value
        End Set
    End Property

    ' IEEE1394
    Public Property IEEE1394() As InterfaceSetting.CIEEE1394
        Get
            Return myIEEE1394
        End Get
        Set(ByVal Value As InterfaceSetting.CIEEE1394)
            myIEEE1394 = Value
        End Set
    End Property

    ' Ethernet
    Public Property Ethernet() As InterfaceSetting.CEthernet
        Get
            Return myEthernet
        End Get
        Set(ByVal Value As InterfaceSetting.CEthernet)
            myEthernet = Value
        End Set
    End Property

    ' TokenRing
    Public Property TokenRing() As InterfaceSetting.CTokenRing
        Get
            Return myTokenRing
        End Get
        Set(ByVal Value As InterfaceSetting.CTokenRing)
            myTokenRing = Value
        End Set
    End Property

    ' Wireless
    Public Property Wireless() As InterfaceSetting.CWireless
        Get
            Return myWireless
        End Get
        Set(ByVal Value As InterfaceSetting.CWireless)
            myWireless = Value
        End Set
    End Property

#End Region

#Region "Function"
    ''' <summary>
    ''' Copy Method
    ''' </summary>
    ''' <returns>Copied object</returns>
    Public Function Copy() As CInterfaceSetting
        ' Every default member of the new instance is replaced below. One left out would keep its
        ' default instead of this object's value.
        Dim objCInterfaceSettingCopy As New CInterfaceSetting()
        With objCInterfaceSettingCopy
            ' Parallel
            .Parallel = Me.Parallel.Copy

            ' USB
            .USB = Me.USB.Copy

            ' IEEE1394
            .IEEE1394 = Me.IEEE1394.Copy

            ' Ethernet
            .Ethernet = Me.Ethernet.Copy

            ' TokenRing
            .TokenRing = Me.TokenRing.Copy

            ' Wireless
            .Wireless = Me.Wireless.Copy

        End With
        Return (objCInterfaceSettingCopy)

    End Function
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <returns>Result</returns>
    Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
        ' This overload takes CInterfaceSetting and does not override Object.Equals. Passing
        ' Nothing throws NullReferenceException at the first member access inside With.
        With objInfo

            ' Parallel
            If Me.Parallel.Equals(.Parallel) = False Then
                Return (False)
            End If

            ' USB
            If Me.USB.Equals(.USB) = False Then
                Return (False)
            End If

            ' IEEE1394
            If Me.IEEE1394.Equals(.IEEE1394) = False Then
                Return (False)
            End If

            ' Ethernet
            If Me.Ethernet.Equals(.Ethernet) = False Then
                Return (False)
            End If

            ' TokenRing
            If Me.TokenRing.Equals(.TokenRing) = False Then
                Return (False)
            End If

            ' Wireless
            If Me.Wireless.Equals(.Wireless) = False Then
                Return (False)
            End If

        End With
        ' Reached only when all six member comparisons report equal.
        Return (True)
    End Function
#End Region


End Class
End Namespace
