' Top-level device-profile record combining authentication, address, admin settings
' (CDeviceAdminSetting) and box data (CDeviceBox), serialized under the DataObject.Device
' namespace. The constructor creates all four members. Copy and Equals delegate to the members'
' own Copy and Equals in a fixed order, so the whole tree is cloned or compared through this one
' call. WhatIsMyUnitType reads the panel unit string from the admin settings and maps it to a
' UnitType value, with Metric as the fallback.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine

''' <summary>
''' CDeviceData
''' </summary>
''' <remarks>機器の設定に関わるクラス</remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device")> _
Public Class CDeviceData
#Region "メンバー変数"
    ''' <summary>機器プロファイルの認証に関する情報</summary>
    ''' <remarks>管理者アカウントのユーザーID/パスワード</remarks>
    Private myAuthentication As CAuthentication
    ''' <summary>機器プロファイルのアドレスに関する情報</summary>
    ''' <remarks>機器のアドレス(IPv4アドレス)</remarks>
    Private myAddress As CAddress
    ''' <summary>機器プロファイルの機器設定データ</summary>
    ''' <remarks></remarks>
    Private myDeviceAdminSetting As CDeviceAdminSetting
    ''' <summary>機器プロファイルの機器ボックス情報データ</summary>
    ''' <remarks></remarks>
    Private myDeviceBox As CDeviceBox
#End Region

#Region "プロパティ"
    ''' <summary>機器プロファイルの認証に関する情報</summary>
    ''' <remarks></remarks>
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal value As CAuthentication)
            ' The member keeps the given reference; assigning Nothing here makes Copy and Equals
            ' fail when they reach Authentication.
            myAuthentication = value
        End Set
    End Property
    ''' <summary>機器プロファイルのアドレスに関する情報</summary>
    ''' <remarks></remarks>
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal value As CAddress)
            myAddress = value
        End Set
    End Property
    ''' <summary>機器設定に関する情報</summary>
    ''' <remarks></remarks>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal value As CDeviceAdminSetting)
            ' Replacing this member also changes what WhatIsMyUnitType reads, since that method
            ' goes through myDeviceAdminSetting.
            myDeviceAdminSetting = value
        End Set
    End Property
    ''' <summary>機器ボックス情報</summary>
    ''' <remarks></remarks>
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal value As CDeviceBox)
            myDeviceBox = value
        End Set
    End Property


#End Region


#Region "コンストラクタ"
    ''' <summary>
    ''' A public parameterless constructor is what XmlSerializer uses; building the nested
    ''' CDeviceAdminSetting and CDeviceBox here also builds their own parts through their
    ''' constructors.
    ''' </summary>
    Public Sub New()
        '機器プロファイルの認証に関する情報インスタンスの新規作成
        myAuthentication = New CAuthentication
        '機器プロファイルのアドレスに関する情報インスタンスの新規作成
        myAddress = New CAddress
        '機器プロファイルの機器設定データ設定
        myDeviceAdminSetting = New CDeviceAdminSetting
        '機器プロファイルの機器ボックス情報データ設定
        myDeviceBox = New CDeviceBox
    End Sub

#End Region

#Region "メソッド"
    ''' <summary>
    ''' 指定したクラスのデータを自クラスにコピーする
    ''' </summary>
    ''' <returns>CDeviceData</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceData
        'CDeviceDataの新規インスタンス生成
        Dim objNew As New CDeviceData

        ' The admin-setting and box Copy calls shown in this document recurse into their parts, so
        ' one call here copies the whole profile tree member by member.
        With objNew
            '機器プロファイルの認証に関する情報値コピー
            .Authentication = myAuthentication.Copy
            '機器プロファイルのアドレスに関する情報値コピー
            .Address = myAddress.Copy
            '機器プロファイルの機器設定情報値コピー
            .DeviceAdminSetting = myDeviceAdminSetting.Copy
            '機器プロファイルの機器ボックス情報値コピー
            .DeviceBox = myDeviceBox.Copy
        End With

        'CDeviceDataのクローンを返す
        Return objNew

    End Function

    ''' <summary>
    ''' 指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す
    ''' </summary>
    ''' <returns>True=等しい/False=異なる</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
        ' As an Overloads, this is picked only for a CDeviceData-typed argument; an Object-typed
        ' argument gets the inherited reference comparison.
        Dim objTarget As CDeviceData

        ' objInfo must be non-Nothing, because the first check reads objTarget.Authentication.
        objTarget = objInfo

        '機器プロファイルの認証に関する情報が不一致の場合False
        If (Not Me.myAuthentication.Equals(objTarget.Authentication)) Then
            Return False
        End If
        '機器プロファイルのアドレスに関する情報が不一致の場合False
        If (Not Me.myAddress.Equals(objTarget.Address)) Then
            Return False
        End If
        '機器プロファイルの機器設定情報が不一致の場合False
        If (Not myDeviceAdminSetting.Equals(objTarget.DeviceAdminSetting)) Then
            ' Only reached when authentication and address already matched; the admin-setting
            ' comparison itself goes through its four parts in order.
            Return False
        End If

        '機器プロファイルのボックス情報が不一致の場合False
        If (Not myDeviceBox.Equals(objTarget.DeviceBox)) Then
            Return False
        End If
        ' Reached only when authentication, address, admin settings and boxes all matched.
        Return True
    End Function

    ''' <summary>
    ''' Derives the measurement unit from the panel setting string, where only the three listed
    ''' spellings are recognised and anything else counts as Metric.
    ''' </summary>
    Public Function WhatIsMyUnitType() As UnitType

        ' The chain myDeviceAdminSetting.PermanentSetting.Panel.Unit requires each link to be
        ' non-Nothing; the constructor creates the first two levels, and Panel comes from
        ' CDevicePermanentSetting.
        Select Case myDeviceAdminSetting.PermanentSetting.Panel.Unit
            Case "Metric"
                Return UnitType.Metric
            Case "Inch"
                Return UnitType.Inch
            Case "InchFraction"
                Return UnitType.InchFraction
            ' For example, a Unit of "mm" or "" falls through to here and yields UnitType.Metric,
            ' the same result as "Metric".
            Case Else
                Return UnitType.Metric
        End Select

    End Function
#End Region
End Class
