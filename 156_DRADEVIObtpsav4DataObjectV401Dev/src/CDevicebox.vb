' Bundles the device's box data, three box lists (user, relay, bulletin board) and the box
' configuration info, each a child object created with the instance. CDeviceData holds one of
' these and forwards its own Copy and Equals here, and this class forwards them to each child in a
' fixed order. XmlSerializer puts the type in the DataObjectV401.Device namespace.
Option Strict On

''' <summary>
''' DeviceBox
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device")> Public Class CDeviceBox

#Region "プロパティ"

    ''' <summary>
    ''' UserBoxList
    ''' </summary>
    ''' <remarks></remarks>
    Private myUserBoxList As New Box.CUserBoxList
    ''' <summary>
    ''' UserBoxList
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UserBoxList() As Box.CUserBoxList
        Get
            Return Me.myUserBoxList
        End Get
        Set(ByVal Value As Box.CUserBoxList)
            ' Replaces the whole list object, and Copy and Equals then call through whatever is
            ' assigned, so it must not be Nothing.
            Me.myUserBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' RelayBoxList
    ''' </summary>
    ''' <remarks></remarks>
    Private myRelayBoxList As New Box.CRelayBoxList
    ''' <summary>
    ''' RelayBoxList
    ''' </summary>
    ''' <remarks></remarks>
    Public Property RelayBoxList() As Box.CRelayBoxList
        Get
            Return Me.myRelayBoxList
        End Get
        Set(ByVal Value As Box.CRelayBoxList)
            Me.myRelayBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' BulletinBoardBoxList
    ''' </summary>
    ''' <remarks></remarks>
    Private myBulletinBoardBoxList As New Box.CBulletinBoardBoxList
    ''' <summary>
    ''' BulletinBoardBoxList
    ''' </summary>
    ''' <remarks></remarks>
    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Get
            Return Me.myBulletinBoardBoxList
        End Get
        Set(ByVal Value As Box.CBulletinBoardBoxList)
            Me.myBulletinBoardBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' BoxConfigurationInfo
    ''' </summary>
    ''' <remarks></remarks>
    Private myBoxConfigurationInfo As New Box.CBoxConfigurationInfo
    ''' <summary>
    ''' BoxConfigurationInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            Return Me.myBoxConfigurationInfo
        End Get
        Set(ByVal Value As Box.CBoxConfigurationInfo)
            Me.myBoxConfigurationInfo = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "Function"

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー結果</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceBox

        ' Each child is replaced by its own Copy, so whether the returned lists share items with
        ' the source depends on the list classes' Copy methods.
        Dim cls As New CDeviceBox

        With cls
            .UserBoxList = Me.UserBoxList.Copy()
            .RelayBoxList = Me.RelayBoxList.Copy()
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy()
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy()
        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean

        ' Checks user, relay and bulletin board lists and then configuration info, returning False
        ' at the first child whose Equals fails. How list order or item counts are compared is up
        ' to those classes.
        With objInfo
            If Not (Me.UserBoxList.Equals(.UserBoxList)) Then
                Return False
            End If
            If Not (Me.RelayBoxList.Equals(.RelayBoxList)) Then
                Return False
            End If
            If Not (Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList)) Then
                Return False
            End If
            If Not (Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo)) Then
                Return False
            End If

        End With

        ' Only reached after all four child comparisons pass.
        Return True

    End Function

#End Region

End Class
