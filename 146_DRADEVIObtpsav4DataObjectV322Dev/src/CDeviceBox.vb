Imports System.Xml.Serialization

#Region "CDeviceBox"
''' <summary>
''' デバイスのBox情報を設定するクラス
''' </summary>
<XmlType(Namespace:="DataObjectV322.Device")> _
Public Class CDeviceBox

#Region "Constructor"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' All four box lists are created up front, so Copy and Equals only meet Nothing if a
        ' caller assigns it, and an assigned Nothing makes both throw.
        UserBoxList = New Box.CUserBoxList()
        RelayBoxList = New Box.CRelayBoxList()
        BulletinBoardBoxList = New Box.CBulletinBoardBoxList()
        BoxConfigurationInfo = New Box.CBoxConfigurationInfo()
    End Sub

#End Region

#Region "Property"

    ''' <summary>User Box Listの設定</summary>
    Public Property UserBoxList() As Box.CUserBoxList

    ''' <summary>Relay Box Listの設定</summary>
    Public Property RelayBoxList() As Box.CRelayBoxList

    ''' <summary>Bulletin Board Box Listの設定</summary>
    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList

    ''' <summary>Box構成情報の設定</summary>
    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo

#End Region

#Region "public function"
    ''' <summary>
    ''' Copies core data.
    ''' </summary>
    ''' <returns>Copy CDeviceBox</returns>
    Function Copy() As CDeviceBox
        ' Each list is copied through its own Copy, so the new box data shares no list with
        ' this one.
        Dim ret As New CDeviceBox
        With ret
            .UserBoxList = UserBoxList.Copy
            .RelayBoxList = RelayBoxList.Copy
            .BulletinBoardBoxList = BulletinBoardBoxList.Copy
            .BoxConfigurationInfo = BoxConfigurationInfo.Copy
        End With

        Return ret
    End Function
    ''' <summary>
    ''' Determines whether the specified object is equal to the current object.
    ''' </summary>
    ''' <param name="objInfo">The object to compare with the current object. </param>
    ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
    ''' <remarks>Gets a value indicating whether the current CInfo is the same as the specified CInfo.</remarks>
    Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' Stops at the first list that differs. Only callers holding a CDeviceBox reach this
        ' overload; through Object the inherited reference comparison applies. objInfo must
        ' not be Nothing.
        With objInfo
            If UserBoxList.Equals(.UserBoxList) = False Then
                Return False
            End If
            If RelayBoxList.Equals(.RelayBoxList) = False Then
                Return False
            End If
            If BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then
                Return False
            End If
            If BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then
                Return False
            End If
        End With

        Return True
    End Function
#End Region

End Class
#End Region
