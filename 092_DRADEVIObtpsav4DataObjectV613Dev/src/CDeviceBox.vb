' Bundles four box lists and box settings from the Box namespace into one XML-serializable node.
' Copy and Equals delegate to each child in the same order. Copy yields a new container whose
' children come from the children's own Copy methods, and Equals stops at the first child whose
' comparison fails.
Imports System.Xml.Serialization

''' <summary>
''' XmlType places this type in the DataObjectV613.Device XML namespace, the same one used by the
''' other device containers here.
''' </summary>
<XmlType(Namespace:="DataObjectV613.Device")> _
Public Class CDeviceBox

    ''' <summary>
    ''' Children are created eagerly. Copy and Equals depend on this, since they call into each
    ''' child without a Nothing check.
    ''' </summary>
    Private myUserBoxList As Box.CUserBoxList = New Box.CUserBoxList

    Private myRelayBoxList As Box.CRelayBoxList = New Box.CRelayBoxList

    Private myBulletinBoardBoxList As Box.CBulletinBoardBoxList = New Box.CBulletinBoardBoxList

    Private myBoxConfigurationInfo As Box.CBoxConfigurationInfo = New Box.CBoxConfigurationInfo


    Public Property UserBoxList() As Box.CUserBoxList
        Set(ByVal value As Box.CUserBoxList)
            myUserBoxList = value
        End Set
        Get
            Return myUserBoxList
        End Get
    End Property

    Public Property RelayBoxList() As Box.CRelayBoxList
        Set(ByVal value As Box.CRelayBoxList)
            myRelayBoxList = value
        End Set
        Get
            Return myRelayBoxList
        End Get
    End Property

    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Set(ByVal value As Box.CBulletinBoardBoxList)
            myBulletinBoardBoxList = value
        End Set
        Get
            Return myBulletinBoardBoxList
        End Get
    End Property

    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Set(ByVal value As Box.CBoxConfigurationInfo)
            myBoxConfigurationInfo = value
        End Set
        Get
            Return myBoxConfigurationInfo
        End Get
    End Property

    ''' <summary>
    ''' Every child is replaced by its own Copy result, so a property set to Nothing makes this
    ''' throw.
    ''' </summary>
    Public Function Copy() As CDeviceBox
        Dim cpyDeviceBox As CDeviceBox = New CDeviceBox
        cpyDeviceBox.UserBoxList = Me.UserBoxList.Copy

        cpyDeviceBox.RelayBoxList = Me.RelayBoxList.Copy

        cpyDeviceBox.BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy

        cpyDeviceBox.BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy

        Copy = cpyDeviceBox
    End Function
    ''' <summary>
    ''' Passing Nothing throws NullReferenceException at the first member access. This typed Equals
    ''' is not an override of Object.Equals.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        With objInfo
            If Not Me.UserBoxList.Equals(.UserBoxList) Then
                Return False
            End If

            If Not Me.RelayBoxList.Equals(.RelayBoxList) Then
                Return False
            End If

            If Not Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) Then
                Return False
            End If

            If Not Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) Then
                Return False
            End If
        End With

        Return True
    End Function


End Class
