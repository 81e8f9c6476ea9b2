' Bundles the box data of a device profile (user boxes, relay boxes, bulletin-board boxes and the
' box configuration) as one XML-serializable node. Each of the four members is filled with a new
' instance when the object is built. Copy makes a new CDeviceBox from the members' own Copy
' results, and Equals compares the members pairwise in declaration order, returning False at the
' first difference. Both methods rely on no member having been set to Nothing.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObject.Device.Box

''' <summary>
''' CDeviceBox
''' </summary>
''' <remarks>機器のBOXに関わるクラス</remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device")> _
Public Class CDeviceBox
#Region "メンバー変数"
    ''' <summary>機器プロファイルのユーザーボックス情報データ</summary>
    ''' <remarks></remarks>
    Private myUserBoxList As CUserBoxList
    ''' <summary>機器プロファイルのリレーボックス情報データ</summary>
    ''' <remarks></remarks>
    Private myRelayBoxList As CRelayBoxList
    ''' <summary>機器プロファイルの掲示板ボックス情報データ</summary>
    ''' <remarks></remarks>
    Private myBulletinBoardBoxList As CBulletinBoardBoxList
    ''' <summary>機器プロファイルのボックス構成情報データ</summary>
    ''' <remarks></remarks>
    Private myBoxConfigurationInfo As CBoxConfigurationInfo
#End Region

#Region "プロパティ"

    ''' <summary>機器プロファイルのユーザーボックス情報に関する情報</summary>
    ''' <remarks></remarks>
    Public Property UserBoxList() As CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal value As CUserBoxList)
            ' The list object is kept by reference, so whoever passed it can still change what
            ' this holder sees.
            myUserBoxList = value
        End Set
    End Property

    ''' <summary>機器プロファイルのリレーボックス情報に関する情報</summary>
    ''' <remarks></remarks>
    Public Property RelayBoxList() As CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal value As CRelayBoxList)
            myRelayBoxList = value
        End Set
    End Property

    ''' <summary>機器プロファイルの掲示板ボックス情報に関する情報</summary>
    ''' <remarks></remarks>
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal value As CBulletinBoardBoxList)
            myBulletinBoardBoxList = value
        End Set
    End Property

    ''' <summary>機器プロファイルのボックス構成情報に関する情報</summary>
    ''' <remarks></remarks>
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal value As CBoxConfigurationInfo)
            myBoxConfigurationInfo = value
        End Set
    End Property

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' XmlSerializer requires this public parameterless constructor; pre-creating the four members
    ''' keeps them non-Nothing for Copy and Equals even when a serialized document omits an element.
    ''' </summary>
    Public Sub New()
        'ユーザーボックス情報インスタンスの新規作成
        myUserBoxList = New CUserBoxList
        'リレーボックス情報インスタンスの新規作成
        myRelayBoxList = New CRelayBoxList
        '掲示板ボックス情報インスタンスの新規作成
        myBulletinBoardBoxList = New CBulletinBoardBoxList
        'ボックス構成情報インスタンスの新規作成
        myBoxConfigurationInfo = New CBoxConfigurationInfo

    End Sub
#End Region

#Region "メソッド"
    ''' <summary>
    ''' 指定したクラスのデータを自クラスにコピーする
    ''' </summary>
    ''' <returns>CDeviceBox</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceBox
        'CDeviceBoxの新規インスタンス生成
        Dim objNew As New CDeviceBox

        ' A fresh CDeviceBox already holds four empty members from its constructor, and each is
        ' overwritten here with a copy of the matching member of this object.
        With objNew
            'ユーザーボックス情報コピー
            .UserBoxList = myUserBoxList.Copy
            'リレーボックス情報コピー
            .RelayBoxList = myRelayBoxList.Copy
            '掲示板ボックス情報コピー
            .BulletinBoardBoxList = myBulletinBoardBoxList.Copy
            'ボックス構成情報コピー
            .BoxConfigurationInfo = myBoxConfigurationInfo.Copy
        End With

        'CDeviceBoxのクローンを返す
        Return objNew

    End Function
    ''' <summary>
    ''' 指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す
    ''' </summary>
    ''' <returns>True=等しい/False=異なる</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' This is an Overloads of Object.Equals, so it is used only for arguments typed
        ' CDeviceBox; calls with an Object argument fall back to reference equality.
        Dim objTarget As CDeviceBox

        ' A Nothing argument raises NullReferenceException when UserBoxList is read for the first
        ' comparison.
        objTarget = objInfo

        'ユーザーボックス情報が不一致の場合False
        If (Not Me.myUserBoxList.Equals(objTarget.UserBoxList)) Then
            ' A user box mismatch ends the comparison here, so the relay, bulletin-board and
            ' configuration checks are skipped.
            Return False
        End If
        'リレーボックス情報が不一致の場合False
        If (Not Me.myRelayBoxList.Equals(objTarget.RelayBoxList)) Then
            Return False
        End If
        '掲示板ボックス情報が不一致の場合False
        If (Not Me.myBulletinBoardBoxList.Equals(objTarget.BulletinBoardBoxList)) Then
            ' Bulletin-board boxes are compared only after the user and relay box lists matched.
            Return False
        End If
        'ボックス構成情報が不一致の場合False
        If (Not Me.myBoxConfigurationInfo.Equals(objTarget.BoxConfigurationInfo)) Then
            Return False
        End If

        ' All four box members matched.
        Return True
    End Function

#End Region
End Class
