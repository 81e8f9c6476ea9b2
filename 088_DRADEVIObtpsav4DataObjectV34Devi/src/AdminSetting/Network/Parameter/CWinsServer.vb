' Describes one WINS server by an index, a priority and an IP address, all kept as strings that
' start empty and are mapped to an XML type named Server. Copy and Equals handle the three strings
' field by field.
Namespace AdminSetting.Network.Parameter
    ''' WinsServer
    ''' <summary>
    ''' Wins Server 情報[#12]
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Server")> _
    Public Class CWinsServer
        Private myIndex As String = ""
        Private myPriority As String = ""
        Private myIpAddress As String = ""
        ''' <summary>
        ''' Priority strings that CWinsServerList.GetItemByPriority can be asked for; Priority
        ''' itself accepts any text.
        ''' </summary>
        Public Const Priority_Primary As String = "Primary"
        Public Const Priority_Secondary As String = "Secondary"

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        Public Property Priority() As String
            Get
                Return Me.myPriority
            End Get
            Set(ByVal value As String)
                Me.myPriority = value
            End Set
        End Property

        Public Property IpAddress() As String
            Get
                Return Me.myIpAddress
            End Get
            Set(ByVal Value As String)
                Me.myIpAddress = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        ''' <summary>
        ''' Strings are immutable, so assigning them gives the copy no link to this instance.
        ''' </summary>
        Public Function Copy() As CWinsServer
            Dim winsServer As New CWinsServer
            With winsServer
                .Index = Me.Index
                .Priority = Me.Priority
                .IpAddress = Me.IpAddress
            End With
            Return winsServer
        End Function
        ''' <summary>
        ''' Fields are compared in order with case-sensitive String.Equals, so a Priority of
        ''' "primary" does not equal Priority_Primary, and the first mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWinsServer) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Priority.Equals(.Priority) Then
                    Return False
                End If
                If Not Me.IpAddress.Equals(.IpAddress) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
