' Groups six interface settings objects into one object whose fields start as default instances
' and whose properties expose them by reference. Copy builds a new object from each member's own
' Copy, and Equals compares the six members in the same order, returning False at the first one
' that differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.InterfaceSetting
Namespace AdminSetting
Public Class CInterfaceSetting

#Region " Conctructor "

    Public Sub New()
    End Sub
#End Region

#Region " Data fields "

    Private myParallel As CParallel = New CParallel
    Private myUSB As CUSB = New CUSB
    Private myIEEE1394 As CIEEE1394 = New CIEEE1394
    Private myEthernet As CEthernet = New CEthernet
    Private myTokenRing As CTokenRing = New CTokenRing
    Private myWireless As CWireless = New CWireless

#End Region

#Region " Methods "

    ''' <summary>
    ''' copy this to the target
    ''' </summary>
    ''' <remarks>
    ''' create detail copy function.
    ''' it is not auto-generated function.
    ''' </remarks>
    Public Function Copy() As CInterfaceSetting

        ' The constructor first creates six default members, which the initializer then replaces
        ' with copies. A property left as Nothing makes its Copy call throw a
        ' NullReferenceException.
        Return New CInterfaceSetting With {
          .Parallel = Parallel.Copy(),
          .USB = USB.Copy(),
          .IEEE1394 = IEEE1394.Copy(),
          .Ethernet = Ethernet.Copy(),
          .TokenRing = TokenRing.Copy(),
          .Wireless = Wireless.Copy()
           }
    End Function

    ''' <summary>
    ''' comparision of the object
    ''' </summary>
    Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
        ' This Equals takes a CInterfaceSetting instead of overriding Object.Equals, so code using
        ' the object as Object gets reference equality. A Nothing argument throws on the first
        ' member access. The check order, such as Parallel before USB, only decides which
        ' difference is found first.
        With objInfo
            If Not Parallel.Equals(.Parallel) Then
                Return False
            ElseIf Not USB.Equals(.USB) Then
                Return False
            ElseIf Not IEEE1394.Equals(.IEEE1394) Then
                Return False
            ElseIf Not Ethernet.Equals(.Ethernet) Then
                Return False
            ElseIf Not TokenRing.Equals(.TokenRing) Then
                Return False
            ElseIf Not Wireless.Equals(.Wireless) Then
                Return False
            End If
        End With
        ' This line is reached only when all six member comparisons returned True.
        Return True
    End Function

#End Region

#Region " Properties "

    ''' <summary>
    ''' The setters store the given reference without copying, so the caller and this object share
    ''' the member afterwards.
    ''' </summary>
    Public Property Parallel() As CParallel
        Get
            Return myParallel
        End Get
        Set(ByVal Value As CParallel)
            myParallel = Value
        End Set
    End Property

    Public Property USB() As CUSB
        Get
            Return myUSB
        End Get
        Set(ByVal Value As CUSB)
            myUSB = Value
        End Set
    End Property

    Public Property IEEE1394() As CIEEE1394
        Get
            Return myIEEE1394
        End Get
        Set(ByVal Value As CIEEE1394)
            myIEEE1394 = Value
        End Set
    End Property

    Public Property Ethernet() As CEthernet
        Get
            Return myEthernet
        End Get
        Set(ByVal Value As CEthernet)
            myEthernet = Value
        End Set
    End Property

    Public Property TokenRing() As CTokenRing
        Get
            Return myTokenRing
        End Get
        Set(ByVal Value As CTokenRing)
            myTokenRing = Value
        End Set
    End Property

    Public Property Wireless() As CWireless
        Get
            Return myWireless
        End Get
        Set(ByVal Value As CWireless)
            myWireless = Value
        End Set
    End Property

#End Region

End Class
End Namespace
