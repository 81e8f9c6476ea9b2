' Groups six interface sub-setting objects, one per connection type, each created by its own field
' initializer when the object is constructed. Copy builds a new instance and replaces each default
' with the result of that member's own Copy. Equals compares the same six members in the same
' order and returns False at the first mismatch. A new interface must be added to both methods to
' be copied and compared.
#Region "Imports statements"

Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.InterfaceSetting

#End Region


Namespace AdminSetting
''' <summary>
''' CalifexData Interface Setting
''' </summary>
''' <remarks></remarks>
Public Class CInterfaceSetting
#Region "Constructor / Destructor"
    ''' <summary>
    ''' Create Instance of CalifexData Interface Setting 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub
#End Region

#Region "Function Copy()"
    ''' <summary>
    ''' Func copy CInterfaceSetting
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CInterfaceSetting
        ' Constructing the target creates default members first. Each is then replaced through its
        ' setter by the source member's Copy, so how deep the duplicate goes depends on those
        ' member classes.
        Dim objInterfaceSetting As New CInterfaceSetting
        With objInterfaceSetting
            .Parallel = Me.Parallel.Copy
            .USB = Me.USB.Copy
            .IEEE1394 = Me.IEEE1394.Copy
            .Ethernet = Me.Ethernet.Copy
            .TokenRing = Me.TokenRing.Copy
            .Wireless = Me.Wireless.Copy
        End With
        Return objInterfaceSetting
    End Function
#End Region

#Region "Function Equals()"
    ''' <summary>
    ''' Function Equals CInterfaceSetting
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
        With objInfo
            ' This method requires objInfo and every member of Me to be non-Nothing. It stops at
            ' the first interface that differs; for example, a difference only in USB is found
            ' after two comparisons, and the other four members are not examined.
            If Not Me.Parallel.Equals(.Parallel) Then
                Return False
            ElseIf Not Me.USB.Equals(.USB) Then
                Return False
            ElseIf Not Me.IEEE1394.Equals(.IEEE1394) Then
                Return False
            ElseIf Not Me.Ethernet.Equals(.Ethernet) Then
                Return False
            ElseIf Not Me.TokenRing.Equals(.TokenRing) Then
                Return False
            ElseIf Not Me.Wireless.Equals(.Wireless) Then
                Return False
            End If
        End With

        ' Reached only when all six comparisons succeed. The method is not an Overrides of
        ' Object.Equals, so a call through a variable typed as Object uses reference equality
        ' instead.
        Return True
    End Function
#End Region

#Region "Properties (Public)"
    ''' <summary>
    ''' Every field starts with a default instance from its initializer, so a new object can be
    ''' copied and compared without setting anything first.
    ''' </summary>
    Private myParallel As New CParallel
    ''' <summary>
    ''' Property Parallel 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Parallel() As CParallel
        Get
            Return myParallel
        End Get
        Set(ByVal value As CParallel)
            ' The setters store the value without any check. Assigning Nothing to any member makes
            ' Copy and Equals throw when they reach that member.
            myParallel = value
        End Set
    End Property

    Private myUSB As New CUSB
    ''' <summary>
    ''' Property USB 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property USB() As CUSB
        Get
            Return myUSB
        End Get
        Set(ByVal value As CUSB)
            myUSB = value
        End Set
    End Property

    Private myIEEE1394 As New CIEEE1394
    ''' <summary>
    ''' Property IEEE1394 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IEEE1394() As CIEEE1394
        Get
            Return myIEEE1394
        End Get
        Set(ByVal value As CIEEE1394)
            myIEEE1394 = value
        End Set
    End Property

    Private myEthernet As New CEthernet
    ''' <summary>
    ''' Property Ethernet 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Ethernet() As CEthernet
        Get
            Return myEthernet
        End Get
        Set(ByVal value As CEthernet)
            myEthernet = value
        End Set
    End Property

    Private myTokenRing As New CTokenRing
    ''' <summary>
    ''' Property TokenRing 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TokenRing() As CTokenRing
        Get
            Return myTokenRing
        End Get
        Set(ByVal value As CTokenRing)
            myTokenRing = value
        End Set
    End Property

    Private myWireless As New CWireless
    ''' <summary>
    ''' Property Wireless 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Wireless() As CWireless
        Get
            Return myWireless
        End Get
        Set(ByVal value As CWireless)
            myWireless = value
        End Set
    End Property


#End Region

End Class
End Namespace
