' Holds the device's box data as one node of the DataObjectV611.Device XML namespace: the user,
' relay and bulletin-board box lists plus the box configuration info. All four parts are created
' empty in the constructor. Copy replaces them in a new instance with each part's own Copy, and
' Equals compares them in order, returning False at the first mismatch.
Option Explicit On
Option Strict On

Imports System
Imports System.Xml
Imports System.Xml.Serialization

#Region "CDeviceBox"
''' <summary>
''' 機器情報(ボックス)
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device")> _
Public Class CDeviceBox
    ''' <summary>
    ''' Each field must be non-Nothing whenever Copy or Equals runs, because both call into it
    ''' directly.
    ''' </summary>
    Private myUserBoxList As Box.CUserBoxList
    Private myRelayBoxList As Box.CRelayBoxList
    Private myBulletinBoardBoxList As Box.CBulletinBoardBoxList
    Private myBoxConfigurationInfo As Box.CBoxConfigurationInfo
    ''' <summary>
    ''' アカウント[機器情報]ノードの一部[ボックス]
    ''' </summary>
    Public Property UserBoxList() As Box.CUserBoxList
        Get
            Return Me.myUserBoxList
        End Get
        Set(ByVal Value As Box.CUserBoxList)
            Me.myUserBoxList = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[機器情報]ノードの一部[中継ボックス]
    ''' </summary>
    Public Property RelayBoxList() As Box.CRelayBoxList
        Get
            Return Me.myRelayBoxList
        End Get
        Set(ByVal Value As Box.CRelayBoxList)
            Me.myRelayBoxList = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[機器情報]ノードの一部[電子黒板ボックス]
    ''' </summary>
    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Get
            Return Me.myBulletinBoardBoxList
        End Get
        Set(ByVal Value As Box.CBulletinBoardBoxList)
            Me.myBulletinBoardBoxList = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[機器情報]ノードの一部[ボックスの制限]
    ''' </summary>
    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            Return Me.myBoxConfigurationInfo
        End Get
        Set(ByVal Value As Box.CBoxConfigurationInfo)
            Me.myBoxConfigurationInfo = Value
        End Set
    End Property
    ''' <summary>
    ''' create instance
    ''' </summary>
    Public Sub New()
        Me.myUserBoxList = New Box.CUserBoxList()
        Me.myRelayBoxList = New Box.CRelayBoxList()
        Me.myBulletinBoardBoxList = New Box.CBulletinBoardBoxList()
        Me.myBoxConfigurationInfo = New Box.CBoxConfigurationInfo()
    End Sub

    ''' <summary>
    ''' create copy of instance
    ''' </summary>
    ''' <returns>copy of instance data</returns>
    Public Overloads Function Copy() As CDeviceBox
        ' The new instance's empty parts are overwritten inside the With block.
        Dim dstCopy As New CDeviceBox()

        With dstCopy
            .UserBoxList = Me.UserBoxList.Copy()
            .RelayBoxList = Me.RelayBoxList.Copy()
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy()
            ' Without a leading dot, the name binds to this object's BoxConfigurationInfo, not to
            ' dstCopy's, because With only affects dot-prefixed members. So this line, like the
            ' others, copies from the source.
            .BoxConfigurationInfo = BoxConfigurationInfo.Copy()
        End With

        Copy = dstCopy
    End Function
    ''' <summary>
    ''' compare data
    ''' </summary>
    ''' <param name="objInfo">object to compare</param>
    ''' <returns>True:data is match.<br/>
    ''' False:data is not match.</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' objInfo must not be Nothing, since every check dereferences it through the With block.
        ' Parts are compared in field order, and the later ones are skipped after a mismatch.
        With objInfo
            If (Me.UserBoxList.Equals(.UserBoxList) = False) Then
                Return False
            End If
            If (Me.RelayBoxList.Equals(.RelayBoxList) = False) Then
                Return False
            End If
            If (Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False) Then
                Return False
            End If
            If (Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False) Then
                Return False
            End If
        End With
        ' This line is reached only when all four parts matched.
        Return True
    End Function
End Class
#End Region
