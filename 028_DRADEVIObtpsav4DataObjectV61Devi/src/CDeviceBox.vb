' Holds the device's box lists (user, relay and bulletin board boxes) and the configuration
' information that applies to them, as four child objects under the DataObjectV61.Device XML
' namespace. Copy builds a new instance from each child's Copy, and Equals compares the same four
' children in the same order. Both call into the children without Nothing checks, so each property
' needs a non-Nothing value.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Box

''' <summary>
''' 本体で扱える様々なボックスオブジェクトを包含するクラス
''' </summary>
''' <remarks>初版分（バージョン0）において、 Box(Box設定クラス)で管理していたものを移動した</remarks>
'''<remarks>日本語は改行コード 0x0A</remarks>
<XmlType(Namespace:="DataObjectV61.Device")> _
Public Class CDeviceBox

    ''' <summary>
    ''' The lists start as new instances rather than Nothing, so a freshly built object can be
    ''' copied and compared at once.
    ''' </summary>
    Private myUserBoxList As New CUserBoxList
    '''<summary>ユーザーボックス</summary>
    Public Property UserBoxList() As CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal value As CUserBoxList)
            myUserBoxList = value
        End Set
    End Property

    Private myRelayBoxList As New CRelayBoxList
    '''<summary>中継ボックス[FR2.5]</summary>
    Public Property RelayBoxList() As CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal value As CRelayBoxList)
            myRelayBoxList = value
        End Set
    End Property

    Private myBulletinBoardBoxList As New CBulletinBoardBoxList
    '''<summary>掲示板ボックス[FR2.5]</summary>
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal value As CBulletinBoardBoxList)
            myBulletinBoardBoxList = value
        End Set
    End Property

    Private myBoxConfigurationInfo As New CBoxConfigurationInfo
    '''<summary>各様なボックスについてのためのコンフィグレーション情報</summary>
    '''<remarks>FR2.5</remarks>
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal value As CBoxConfigurationInfo)
            myBoxConfigurationInfo = value
        End Set
    End Property

    ''' <summary>
    ''' コピーを生成するコンストラクタ
    ''' </summary>
    Public Function Copy() As CDeviceBox
        ' Each list is replaced by its own Copy. None of these assignments reads another, so their
        ' order does not affect the result.
        Dim ret As New CDeviceBox
        With ret
            .UserBoxList = Me.UserBoxList.Copy()
            .RelayBoxList = Me.RelayBoxList.Copy()
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy()
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy()
        End With

        Return ret
    End Function

    ''' <summary>
    ''' 等価比較メソッド
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' objInfo must not be Nothing. A mismatch in any of the lists, or in BoxConfigurationInfo,
        ' returns False at once.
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

        Return True
    End Function
End Class
