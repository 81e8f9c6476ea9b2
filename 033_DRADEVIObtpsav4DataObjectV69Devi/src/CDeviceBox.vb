' Holds the device's box data as four members: the user box list, relay box list, bulletin board
' box list and box configuration info. The constructor creates a default for each member, Copy
' rebuilds each through its own Copy, and Equals compares them in order until the first mismatch.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

''' <summary>
''' Setting info of model
''' </summary>
<XmlType(Namespace:="DataObjectV69.Device")> _
Public Class CDeviceBox
#Region "Member"
    ' UserBox info
    Private myUserBoxList As Box.CUserBoxList

    ' RealyBox info
    Private myRelayBoxList As Box.CRelayBoxList

    ' BBox info
    Private myBulletinBoardBoxList As Box.CBulletinBoardBoxList

    ' BoxConfigurationInfo info
    Private myBoxConfigurationInfo As Box.CBoxConfigurationInfo
#End Region

#Region "Properties"
    Public Property UserBoxList() As Box.CUserBoxList
        Get
            Return Me.myUserBoxList
        End Get
        Set(ByVal Value As Box.CUserBoxList)
            Me.myUserBoxList = Value
        End Set
    End Property

    Public Property RelayBoxList() As Box.CRelayBoxList
        Get
            Return Me.myRelayBoxList
        End Get
        Set(ByVal Value As Box.CRelayBoxList)
            Me.myRelayBoxList = Value
        End Set
    End Property

    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Get
            Return Me.myBulletinBoardBoxList
        End Get
        Set(ByVal Value As Box.CBulletinBoardBoxList)
            Me.myBulletinBoardBoxList = Value
        End Set
    End Property

    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            Return Me.myBoxConfigurationInfo
        End Get
        Set(ByVal Value As Box.CBoxConfigurationInfo)
            Me.myBoxConfigurationInfo = Value
        End Set
    End Property


#End Region

#Region "New"
    '''<summary>
    ''' Constructor
    '''</summary>
    Public Sub New()
        Me.myUserBoxList = New Box.CUserBoxList
        Me.myRelayBoxList = New Box.CRelayBoxList
        Me.myBulletinBoardBoxList = New Box.CBulletinBoardBoxList
        Me.myBoxConfigurationInfo = New Box.CBoxConfigurationInfo

    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' The defaults made by New are each replaced by the matching member's Copy result.
    ''' </summary>
    Public Function Copy() As CDeviceBox
        Dim cpy As CDeviceBox = New CDeviceBox
        With cpy
            .UserBoxList = Me.UserBoxList.Copy()
            .RelayBoxList = Me.RelayBoxList.Copy()
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy()
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy()

        End With

        Return cpy
    End Function
#End Region

#Region "Equals"

    ''' <summary>
    ''' Overloads, so it is used only for a CDeviceBox-typed argument; a Nothing argument or member
    ''' throws NullReferenceException instead of returning False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        With objInfo
            If Me.UserBoxList.Equals(.UserBoxList) = False Then
                Return False
            End If
            If Me.RelayBoxList.Equals(.RelayBoxList) = False Then
                Return False
            End If
            If Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then
                Return False
            End If
            If Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then
                Return False
            End If

        End With

        ' Reached only when all four member comparisons matched.
        Return True
    End Function
#End Region

End Class
