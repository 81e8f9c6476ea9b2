' Describes one WINS server entry by three strings: an index key, a priority name and an IP
' address. All three start as "", and Copy and Equals handle them field by field.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
Public Class CWinsServer
#Region "Const"
    ''' <summary>
    ''' Priority is not restricted to these two names; CWinsServerList.GetItemByPriority matches
    ''' whatever text is stored.
    ''' </summary>
    Public Const Priority_Primary As String = "Primary"
    Public Const Priority_Secondary As String = "Secondary"
#End Region

#Region "Property"
    Private myIndex As String
    Public Property Index() As String
        Get
            Return myIndex
        End Get
        Set(ByVal Value As String)
            myIndex = Value
        End Set
    End Property
    Private myPriority As String
    Public Property Priority() As String
        Get
            Return myPriority
        End Get
        Set(ByVal Value As String)
            myPriority = Value
        End Set
    End Property
    Private myIpAddress As String
    Public Property IpAddress() As String
        Get
            Return myIpAddress
        End Get
        Set(ByVal Value As String)
            myIpAddress = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New()
        myIndex = ""
        myPriority = ""
        myIpAddress = ""
    End Sub
#End Region

#Region "Copy"
    Public Overloads Function Copy() As CWinsServer
        Dim objInfo As New CWinsServer()

        With objInfo
            .Index = Index
            .Priority = Priority
            .IpAddress = IpAddress
        End With

        Return objInfo
    End Function
#End Region

#Region "Equal"
    ''' <summary>
    ''' Comparison is ordinal and case-sensitive, so the same address written another way, such as
    ''' with leading zeros, counts as different. Equals is called on this object's values, so they
    ''' must not be Nothing, and a Nothing objInfo throws too.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWinsServer) As Boolean
        With objInfo
            If Not Index.Equals(.Index) Then Return False
            If Not Priority.Equals(.Priority) Then Return False
            If Not IpAddress.Equals(.IpAddress) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
