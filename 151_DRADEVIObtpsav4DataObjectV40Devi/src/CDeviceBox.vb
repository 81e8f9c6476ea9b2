' Groups the box data of one device: user, relay and bulletin board box lists plus the box
' configuration info. Each of the four children is created with the object, so a fresh instance
' has no Nothing members. Copy assembles a new instance from each child's Copy. The typed Equals
' reports equality only when each child's Equals agrees.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Box

<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device")> _
Public Class CDeviceBox

#Region "Define"

    ''' <summary>
    ''' Fields start as new, empty child objects. Code that reads them before any setter call gets
    ''' those defaults rather than Nothing.
    ''' </summary>
    Private myUserBoxList As New CUserBoxList() 'User box list 
    Private myRelayBoxList As New CRelayBoxList() 'Relay box list
    Private myBulletinBoardBoxList As New CBulletinBoardBoxList() 'Bulletin board box list
    Private myBoxConfigurationInfo As New CBoxConfigurationInfo() 'Box configuration info

#End Region

#Region "Property"
    'User box list 
    Public Property UserBoxList() As CUserBoxList
        Get
            Return Me.myUserBoxList
        End Get
        Set(ByVal value As CUserBoxList)
            Me.myUserBoxList = value
        End Set
    End Property

    'Relay box list 
    Public Property RelayBoxList() As CRelayBoxList
        Get
            Return Me.myRelayBoxList
        End Get
        Set(ByVal value As CRelayBoxList)
            Me.myRelayBoxList = value
        End Set
    End Property

    'Bulletin board box list 
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
        Get
            Return Me.myBulletinBoardBoxList
        End Get
        Set(ByVal value As CBulletinBoardBoxList)
            Me.myBulletinBoardBoxList = value
        End Set
    End Property

    'Box configuration info 
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
        Get
            Return Me.myBoxConfigurationInfo
        End Get
        Set(ByVal value As CBoxConfigurationInfo)
            Me.myBoxConfigurationInfo = value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' Returns a new CDeviceBox with each of its four children set from the matching child Copy.
    ''' All four children of this instance must be set, or the call throws NullReferenceException.
    ''' </summary>
    Public Function Copy() As CDeviceBox
        Dim objInfo As New CDeviceBox()
        With objInfo
            'User box list 
            .UserBoxList = Me.UserBoxList.Copy()
            'Relay box list 
            .RelayBoxList = Me.RelayBoxList.Copy()
            'Bulletin board box list 
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy()
            'Box configuration info 
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy()

        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Checks the children in declaration order and returns False at the first mismatch. A Nothing
    ''' objInfo throws on the first property read. Only a CDeviceBox argument selects this overload;
    ''' Object.Equals keeps its inherited behaviour.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        With objInfo
            'User box list 
            If Not Me.UserBoxList.Equals(.UserBoxList) Then
                Return False
            End If
            'Relay box list 
            If Not Me.RelayBoxList.Equals(.RelayBoxList) Then
                Return False
            End If
            'Bulletin board box list 
            If Not Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) Then
                Return False
            End If
            'Box configuration info 
            If Not Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) Then
                Return False
            End If


            ' Reached only when all four children compare equal.
            Return True
        End With
    End Function
#End Region

End Class
