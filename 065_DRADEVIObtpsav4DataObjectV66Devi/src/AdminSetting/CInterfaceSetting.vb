' Groups a device's interface settings into six parts from the InterfaceSetting namespace, each
' created by its field initializer so none starts as Nothing. Properties hand out and replace the
' live part objects. Copy builds a new instance from each part's own Copy, and Equals compares the
' same six parts in the same order, returning False at the first difference.
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Namespace AdminSetting
#Region "InterfaceSetting"

    ''' <summary>
    ''' InterfaceSetting Class
    ''' </summary>
    Public Class CInterfaceSetting

#Region "Private Field"
        ''' <summary>
        ''' Each field is built with New so Copy and Equals can call into it on a fresh instance; a
        ''' Nothing later assigned through a setter makes both methods throw.
        ''' </summary>
        Private myParallel As New InterfaceSetting.CParallel

        Private myUSB As New InterfaceSetting.CUSB

        Private myIEEE1394 As New InterfaceSetting.CIEEE1394

        Private myEthernet As New InterfaceSetting.CEthernet

        Private myTokenRing As New InterfaceSetting.CTokenRing

        Private myWireless As New InterfaceSetting.CWireless
#End Region

#Region "Public Property"
        ''' <summary>Parallel</summary>
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                ' Getters return the stored part itself, so edits to it change this setting
                ' directly; setters store the given object without copying.
                Return myParallel
            End Get
            Set(ByVal value As InterfaceSetting.CParallel)
                myParallel = value
            End Set
        End Property

        ''' <summary>USB</summary>
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal value As InterfaceSetting.CUSB)
                myUSB = value
            End Set
        End Property

        ''' <summary>IEEE1394</summary>
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = value
            End Set
        End Property

        ''' <summary>Ethernet</summary>
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal value As InterfaceSetting.CEthernet)
                myEthernet = value
            End Set
        End Property

        ''' <summary>TokenRing</summary>
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal value As InterfaceSetting.CTokenRing)
                myTokenRing = value
            End Set
        End Property

        ''' <summary>Wireless</summary>
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal value As InterfaceSetting.CWireless)
                myWireless = value
            End Set
        End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' The new instance's default parts are replaced one by one with copies of this instance's
        ''' parts, in the same order Equals checks them.
        ''' </summary>
        Public Function Copy() As CInterfaceSetting
            Dim interfaceSeting As New CInterfaceSetting
            With interfaceSeting
                .Parallel = Me.Parallel.Copy()
                .USB = Me.USB.Copy()
                .IEEE1394 = Me.IEEE1394.Copy()
                .Ethernet = Me.Ethernet.Copy()
                .TokenRing = Me.TokenRing.Copy()
                .Wireless = Me.Wireless.Copy()
            End With
            Return interfaceSeting
        End Function

        ''' <summary>
        ''' Stops at the first part whose Equals fails. A Nothing argument throws
        ''' NullReferenceException instead of returning False, and calls through an Object-typed
        ''' reference use Object.Equals rather than this overload.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                If Not Me.Parallel.Equals(.Parallel) Then Return False
                If Not Me.USB.Equals(.USB) Then Return False
                If Not Me.IEEE1394.Equals(.IEEE1394) Then Return False
                If Not Me.Ethernet.Equals(.Ethernet) Then Return False
                If Not Me.TokenRing.Equals(.TokenRing) Then Return False
                If Not Me.Wireless.Equals(.Wireless) Then Return False
            End With
            ' All six parts matched.
            Return True
        End Function
#End Region

    End Class

#End Region

End Namespace
