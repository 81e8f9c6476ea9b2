' Holds the device's SLP settings (enable flag, port, Mtu, Ttl, broadcast and multicast values) as
' strings, so XmlSerializer writes them as text. Copy duplicates the six properties, and Equals
' compares them case-sensitively, returning at the first mismatch.
Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CSlp

        Private myEnable As String = Boolean.FalseString  '[É[c] ON  or  OFF
        ''' <summary>
        ''' Numeric settings are kept as text, and the setters do not check their noted ranges.
        ''' </summary>
        Private myPortNo As String = ""   'É|Å[Ég        range=1-65535  
        Private myMtu As String = ""   '               range=484-72000 
        Private myTtl As String = ""   '               range=1-255
        Private myBroadcast As String = ""   '         range=1-
        Private myMulticast As String = ""   '         range=000001- ê›íËÇ»Çµâ¬

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property Mtu() As String       'MTU
            Get
                Return myMtu
            End Get
            Set(ByVal Value As String)
                myMtu = Value
            End Set
        End Property

        Public Property Ttl() As String      'Ttl
            Get
                Return myTtl
            End Get
            Set(ByVal Value As String)
                myTtl = Value
            End Set
        End Property
        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal Value As String)
                myBroadcast = Value
            End Set
        End Property

        Public Property Multicast() As String
            Get
                Return myMulticast
            End Get
            Set(ByVal Value As String)
                myMulticast = Value
            End Set
        End Property
        ''' <summary>
        ''' Parameterless constructor for XmlSerializer; all defaults come from the field
        ''' initializers.
        ''' </summary>
        Sub New()
        End Sub
        Function Copy() As CSlp
            Dim cClass As New CSlp
            With cClass
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .Mtu = Me.Mtu
                .Ttl = Me.Ttl
                .Broadcast = Me.Broadcast
                .Multicast = Me.Multicast
            End With
            Return cClass
        End Function
        ''' <summary>
        ''' Compares text, not numbers: Mtu "1500" against "01500" gives False, as does Ttl "64"
        ''' against " 64". This is Overloads, not Overrides, so an Object-typed call uses reference
        ''' equality, and objInfo = Nothing throws NullReferenceException.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CSlp) As Boolean
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.Mtu.Equals(.Mtu) Then Return False
                If Not Me.Ttl.Equals(.Ttl) Then Return False
                If Not Me.Broadcast.Equals(.Broadcast) Then Return False
                If Not Me.Multicast.Equals(.Multicast) Then Return False
                Return True

            End With
        End Function
    End Class

End Namespace
