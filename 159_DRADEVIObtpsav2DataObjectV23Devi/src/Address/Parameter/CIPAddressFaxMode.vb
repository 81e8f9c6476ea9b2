Namespace Address.Parameter
''' <summary>
''' Destination of an IP-address fax: host and port, both held as text.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Address.Parameter")> _
Public Class CIPAddressFaxMode
    Private myHost As String
    Private myPortNo As String

    Public Property Host() As String
        Get
            Return myHost
        End Get
        Set(ByVal value As String)
            myHost = value
        End Set
    End Property

    Public Property PortNo() As String
        Get
            Return myPortNo
        End Get
        Set(ByVal value As String)
            myPortNo = value
        End Set
    End Property

    Public Sub New()
        myHost = ""
        myPortNo = ""
    End Sub

    Public Function Copy() As CIPAddressFaxMode
        Dim objNewInfo As New CIPAddressFaxMode
        With objNewInfo
            .Host = Me.Host
            .PortNo = Me.PortNo
        End With
        Return objNewInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As CIPAddressFaxMode) As Boolean
        With objInfo
            If Not Me.Host.Equals(.Host) Then Return False
            If Not Me.PortNo.Equals(.PortNo) Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Port 25, as the sibling versions set it; a new instance leaves the port empty.
    ''' </summary>
    Public Sub SetDefault()
        myHost = ""
        myPortNo = "25"
    End Sub

End Class
End Namespace
