' Describes one WINS server entry with an index, a priority and an IP address, all as strings for
' XML serialization. Copy duplicates the three strings into a new instance, and Equals compares
' them exactly in that order.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
Public Class CWinsServer

    ''' <summary>
    ''' Values for Priority; CWinsServerList.GetItemByPriority searches by these strings.
    ''' </summary>
    Public Const Priority_Primary As String = "Primary"
    Public Const Priority_Secondary As String = "Secondary"

    Public Sub New()
        MyBase.New()
    End Sub
    Public Shadows Function Copy() As CWinsServer
        Dim _Obj As New CWinsServer
        With _Obj
            .Index = Me.Index
            .Priority = Me.Priority
            .IpAddress = Me.IpAddress
        End With
        Return _Obj
    End Function

    ''' <summary>
    ''' Ordinal, case-sensitive comparison: "primary" and "Primary" are different priorities here.
    ''' </summary>
    Public Shadows Function Equals(ByVal objInfo As CWinsServer) As Boolean
        With objInfo
            If Not (Me.Index.Equals(.Index)) Then Return False
            If Not (Me.Priority.Equals(.Priority)) Then Return False
            If Not (Me.IpAddress.Equals(.IpAddress)) Then Return False
        End With
        Return True
    End Function

#Region "Property"
    Private myIndex As String = ""
    Public Property Index() As String
        Get
            Return myIndex
        End Get
        Set(ByVal value As String)
            myIndex = value
        End Set
    End Property

    Private myPriority As String = ""
    Public Property Priority() As String
        Get
            Return myPriority
        End Get
        Set(ByVal value As String)
            myPriority = value
        End Set
    End Property

    Private myIpAddress As String = ""
    Public Property IpAddress() As String
        Get
            Return myIpAddress
        End Get
        Set(ByVal value As String)
            myIpAddress = value
        End Set
    End Property
#End Region
End Class
End Namespace
