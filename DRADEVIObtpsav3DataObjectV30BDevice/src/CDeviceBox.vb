' Holds a device's box data as one XML-serializable object: user boxes, relay boxes, bulletin
' board boxes and the box configuration, each starting as a new instance. Copy clones all four
' members through their own Copy, and Equals compares them in the same order, returning False at
' the first difference.
Imports PSLibrary.Util

<System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV30B.Device")> _
Public Class CDeviceBox

#Region "Property"

    ''' <summary>
    ''' get or set UserBoxList element
    ''' </summary>
    Private myUserBoxList As New Box.CUserBoxList
    Public Property UserBoxList() As Box.CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal value As Box.CUserBoxList)
            myUserBoxList = value
        End Set
    End Property

    ''' <summary>
    ''' get or set RelayBoxList element
    ''' </summary>
    Private myRelayBoxList As New Box.CRelayBoxList
    Public Property RelayBoxList() As Box.CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal value As Box.CRelayBoxList)
            myRelayBoxList = value
        End Set
    End Property

    ''' <summary>
    ''' get or set BulletinBoardBoxList element
    ''' </summary>
    Private myBulletinBoardBoxList As New Box.CBulletinBoardBoxList
    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal value As Box.CBulletinBoardBoxList)
            myBulletinBoardBoxList = value
        End Set
    End Property

    ''' <summary>
    ''' get or set BoxConfigurationInfo element
    ''' </summary>
    Private myBoxConfigurationInfo As New Box.CBoxConfigurationInfo
    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal value As Box.CBoxConfigurationInfo)
            myBoxConfigurationInfo = value
        End Set
    End Property

#End Region

#Region "Methods"

    Public Function Copy() As CDeviceBox
        ' Copy is called without parentheses on each list; each result replaces the new instance's
        ' default member.
        Dim ret As CDeviceBox = New CDeviceBox
        With ret
            .UserBoxList = UserBoxList.Copy
            .RelayBoxList = RelayBoxList.Copy
            .BulletinBoardBoxList = BulletinBoardBoxList.Copy

            .BoxConfigurationInfo = BoxConfigurationInfo.Copy
        End With
        Return ret
    End Function

    '''------------------------------------------------------------------------------
    ''' <summary>
    '''     イコールメソッド.</summary>
    ''' <param name="objInfo">
    '''     比較対象の値オブジェクト</param>
    ''' <returns>
    '''     判定結果</returns>
    '''------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean

        ' Only a local alias of the argument; no cast or check happens, so a Nothing argument
        ' throws NullReferenceException at the first comparison.
        Dim Obj As CDeviceBox = objInfo

        If Not Me.UserBoxList.Equals(Obj.UserBoxList) Then
            Return False
        End If
        If Not Me.RelayBoxList.Equals(Obj.RelayBoxList) Then
            Return False
        End If
        If Not Me.BulletinBoardBoxList.Equals(Obj.BulletinBoardBoxList) Then
            Return False
        End If
        If Not Me.BoxConfigurationInfo.Equals(Obj.BoxConfigurationInfo) Then
            Return False
        End If

        ' Reached only when all four box members compared equal.
        Return True
    End Function

#End Region

End Class
