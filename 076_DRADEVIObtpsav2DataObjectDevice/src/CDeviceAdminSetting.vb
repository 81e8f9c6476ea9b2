' Groups four device-profile setting parts (detail info, permanent setting, interface setting and
' network setting) into one XML-serializable node in the DataObject.Device namespace. The
' constructor fills every part with a fresh instance. Copy builds a new holder from each part's
' own Copy, and Equals walks the same four parts in the same order, stopping at the first
' mismatch. Both methods call members on each field directly, so they expect every part to be
' non-Nothing.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting

''' <summary>
''' CDeviceAdminSetting
''' </summary>
''' <remarks>機器の設定に関わるクラス</remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device")> _
Public Class CDeviceAdminSetting
#Region "メンバー変数"
    ''' <summary>機器プロファイルの機器詳細情報データ</summary>
    ''' <remarks></remarks>
    Private myDeviceDetailInfo As CDeviceDetailInfo
    ''' <summary>機器プロファイルの機器固定設定データ</summary>
    ''' <remarks></remarks>
    Private myPermanentSetting As CDevicePermanentSetting
    ''' <summary>機器プロファイルのインターフェース設定データ</summary>
    ''' <remarks></remarks>
    Private myInterfaceSetting As CInterfaceSetting
    ''' <summary>機器プロファイルのネットワーク設定データ</summary>
    ''' <remarks></remarks>
    Private myNetworkSetting As CDeviceNetworkSetting
#End Region

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor, and creating all four parts here
    ''' means a new or deserialized object never starts with a Nothing part, which Copy and Equals
    ''' depend on.
    ''' </summary>
    Public Sub New()
        '機器プロファイルの機器詳細情報データインスタンスの新規作成
        myDeviceDetailInfo = New CDeviceDetailInfo
        '機器プロファイルの機器固定設定データインスタンスの新規作成
        myPermanentSetting = New CDevicePermanentSetting
        '機器プロファイルのインターフェース設定データインスタンスの新規作成
        myInterfaceSetting = New CInterfaceSetting
        '機器プロファイルのネットワーク設定データインスタンスの新規作成
        myNetworkSetting = New CDeviceNetworkSetting
    End Sub

#Region "プロパティ"
    ''' <summary>機器プロファイルの機器詳細情報に関する情報</summary>
    ''' <remarks></remarks>
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal value As CDeviceDetailInfo)
            ' The reference is stored as given; Nothing is accepted here but makes a later Copy or
            ' Equals fail when it reaches this part.
            myDeviceDetailInfo = value
        End Set
    End Property

    ''' <summary>機器プロファイルの機器設定情報に関する情報</summary>
    ''' <remarks></remarks>
    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal value As CDevicePermanentSetting)
            ' Like the other setters, this keeps the caller's object itself, so later changes made
            ' through that reference show up in this holder.
            myPermanentSetting = value
        End Set
    End Property

    ''' <summary>機器プロファイルのインターフェース設定に関する情報</summary>
    ''' <remarks></remarks>
    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal value As CInterfaceSetting)
            myInterfaceSetting = value
        End Set
    End Property
    ''' <summary>機器プロファイルのネットワーク設定に関する情報</summary>
    ''' <remarks></remarks>
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal value As CDeviceNetworkSetting)
            myNetworkSetting = value
        End Set
    End Property

#End Region

#Region "メソッド"
    ''' <summary>
    ''' 指定したクラスのデータを自クラスにコピーする
    ''' </summary>
    ''' <returns>CDeviceAdminSetting</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceAdminSetting

        '新規インスタンス生成
        Dim objNew As New CDeviceAdminSetting

        ' Each part of the new holder is replaced with the result of that part's Copy, so the
        ' clone does not share these part objects with this one beyond whatever each part's Copy
        ' shares.
        With objNew
            '機器プロファイルの機器詳細情報値コピー
            .DeviceDetailInfo = myDeviceDetailInfo.Copy
            '機器プロファイルの機器設定情報値コピー
            .PermanentSetting = myPermanentSetting.Copy
            'インターフェース設定値コピー
            .InterfaceSetting = myInterfaceSetting.Copy
            'ネットワーク設定値コピー
            .NetworkSetting = myNetworkSetting.Copy
        End With

        'クローンを返す
        Return objNew

    End Function


    ''' <summary>
    ''' 指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す
    ''' </summary>
    ''' <returns>True=等しい/False=異なる</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' This overloads rather than overrides Object.Equals, so it is chosen only when the
        ' argument is statically typed CDeviceAdminSetting; an Object-typed argument reaches the
        ' inherited reference comparison instead.
        Dim objTarget As CDeviceAdminSetting

        ' objInfo must not be Nothing, because evaluating objTarget.DeviceDetailInfo in the first
        ' check would raise NullReferenceException.
        objTarget = objInfo

        '機器プロファイルの機器詳細情報が不一致の場合False
        If (Not Me.myDeviceDetailInfo.Equals(objTarget.DeviceDetailInfo)) Then
            ' The checks run in the order detail, permanent, interface, network, and the first
            ' differing part returns without evaluating the rest.
            Return False
        End If
        '機器プロファイルの機器設定情報が不一致の場合False
        If (Not Me.myPermanentSetting.Equals(objTarget.PermanentSetting)) Then
            Return False
        End If
        '機器プロファイルのインターフェース設定情報が不一致の場合False
        If (Not Me.myInterfaceSetting.Equals(objTarget.InterfaceSetting)) Then
            Return False
        End If
        'ネットワーク設定が不一致の場合False
        If (Not Me.myNetworkSetting.Equals(objTarget.NetworkSetting)) Then
            Return False
        End If

        ' Reached only when all four part comparisons agreed.
        Return True
    End Function
#End Region
End Class
