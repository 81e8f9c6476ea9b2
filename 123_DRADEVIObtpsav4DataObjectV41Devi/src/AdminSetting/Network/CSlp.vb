Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' Service discovery settings, all held as text. There are no Is* properties, so Enable is used
    ''' directly as its "True" or "False" text.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Slp")> _
    Public Class CSlp

        Private myEnable As String    ' SLP Enable
        Private myPortNo As String    ' SLP PortNo
        Private myMtu As String    ' SLP Mtu
        Private myTtl As String    ' SLP Ttl
        Private myBroadcast As String    ' SLP Broadcast
        Private myMulticast As String    ' SLP Multicast


        ''' <summary>
        ''' New runs first and sets defaults, then every field is overwritten. All fields are
        ''' strings, so nothing shared can change later.
        ''' </summary>
        Public Function Copy() As CSlp
            Dim theInfo As New CSlp
            With theInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .Mtu = Me.Mtu
                .Ttl = Me.Ttl
                .Broadcast = Me.Broadcast
                .Multicast = Me.Multicast
            End With
            Copy = theInfo
        End Function

        ''' <summary>
        ''' Compares exactly and case-sensitively, so an empty PortNo and "0" differ. This overloads
        ''' Object.Equals rather than overriding it. A Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSlp) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.Mtu.Equals(.Mtu) Then Return False
                If Not Me.Ttl.Equals(.Ttl) Then Return False
                If Not Me.Broadcast.Equals(.Broadcast) Then Return False
                If Not Me.Multicast.Equals(.Multicast) Then Return False
            End With
            Return True
        End Function

        ' SLP Enable
        Public Property Enable() As String                 ' SLP Enable
            Get                    ' Get
                Enable = myEnable
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                myEnable = _Value
            End Set
        End Property               ' SLP Enable
        ' SLP PortNo
        Public Property PortNo() As String                 ' SLP PortNo
            Get                    ' Get
                PortNo = myPortNo
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                myPortNo = _Value
            End Set
        End Property               ' SLP PortNo
        ' SLP Mtu
        Public Property Mtu() As String                 ' SLP Mtu
            Get                    ' Get
                Mtu = myMtu
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                myMtu = _Value
            End Set
        End Property               ' SLP Mtu
        ' SLP Ttl
        Public Property Ttl() As String                 ' SLP Ttl
            Get                    ' Get
                Ttl = myTtl
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                myTtl = _Value
            End Set
        End Property               ' SLP Ttl
        ' SLP Broadcast
        Public Property Broadcast() As String                 ' SLP Broadcast
            Get                    ' Get
                Broadcast = myBroadcast
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                myBroadcast = _Value
            End Set
        End Property               ' SLP Broadcast
        ' SLP Multicast
        Public Property Multicast() As String                 ' SLP Multicast
            Get                    ' Get
                Multicast = myMulticast
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                myMulticast = _Value
            End Set
        End Property               ' SLP Multicast

        ''' <summary>
        ''' The constructor sits at the end of the class. Every field starts non-Nothing, with
        ''' Enable as "False" and the rest empty, so Equals can run on a new object without a
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New()


            ' SLP Enable
            myEnable = "False"
            ' SLP PortNo
            myPortNo = ""
            ' SLP Mtu
            myMtu = ""
            ' SLP Ttl
            myTtl = ""
            ' SLP Broadcast
            myBroadcast = ""
            ' SLP Multicast
            myMulticast = ""
        End Sub
    End Class             ' Slp
End Namespace
