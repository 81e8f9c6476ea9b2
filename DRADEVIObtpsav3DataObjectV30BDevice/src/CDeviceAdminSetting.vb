' Groups a device's administrator settings into one XML-serializable object: detail info,
' permanent data settings, interface and network settings, and the external certificate list, each
' starting as a new instance. Copy clones all five members through their own Copy, and Equals
' compares them in the same order, returning False at the first mismatch. CDeviceData reaches the
' measurement unit through PermanentSetting, so replacing that member changes what
' WhatIsMyUnitType reports.
Option Strict On
Option Explicit On

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device")> _
Public Class CDeviceAdminSetting

#Region " デバイス詳細情報 "
    ' プロパティ の宣言
    Private myDeviceDetailInfo As New AdminSetting.CDeviceDetailInfo
    ''' <summary> デバイス詳細情報 </summary>
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal Value As AdminSetting.CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
    End Property
#End Region

#Region " デバイス永続化データ設定情報 "
    ' プロパティ の宣言
    Private myPermanentSetting As New AdminSetting.CDevicePermanentSetting
    ''' <summary> デバイス永続化データ設定情報 </summary>
    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal Value As AdminSetting.CDevicePermanentSetting)
            myPermanentSetting = Value
        End Set
    End Property
#End Region

#Region " I/F設定 "
    ' プロパティ の宣言
    Private myInterfaceSetting As New AdminSetting.CInterfaceSetting
    ''' <summary> I/F設定 </summary>
    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal Value As AdminSetting.CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
    End Property
#End Region

#Region " ネットワーク設定 "
    ' プロパティ の宣言
    Private myNetworkSetting As New AdminSetting.CDeviceNetworkSetting
    ''' <summary> ネットワーク設定 </summary>
    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal Value As AdminSetting.CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property
#End Region


#Region " 外部証明書情報 "
    ' プロパティ の宣言
    Private myExternalCertificateInfoList As New AdminSetting.CExternalCertificateInfoList
    ''' <summary> 外部証明書情報 </summary>
    Public Property ExternalCertificateInfoList() As AdminSetting.CExternalCertificateInfoList
        Get
            Return myExternalCertificateInfoList
        End Get
        Set(ByVal Value As AdminSetting.CExternalCertificateInfoList)
            myExternalCertificateInfoList = Value
        End Set
    End Property
#End Region

#Region " 複製メソッド"
    ''' <summary> 複製メソッド </summary>
    ''' <returns> 複製されたオブジェクト </returns>
    Public Function Copy() As CDeviceAdminSetting
        ' Each assignment overwrites a default member of the new instance with a clone taken from
        ' the backing field.
        Dim objCopy As New CDeviceAdminSetting
        With objCopy
            .DeviceDetailInfo = Me.myDeviceDetailInfo.Copy()
            .PermanentSetting = Me.myPermanentSetting.Copy()
            .InterfaceSetting = Me.myInterfaceSetting.Copy()
            .NetworkSetting = Me.myNetworkSetting.Copy()
            .ExternalCertificateInfoList = Me.myExternalCertificateInfoList.Copy()
        End With
        Return objCopy
    End Function

#End Region

#Region " デバイス管理者設定情報の比較メソッド "
    ''' <summary>デバイス管理者設定情報の比較メソッド</summary>
    ''' <param name="objInfo">比較対象のオブジェクトのインスタンス</param>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' objInfo must not be Nothing; reading its properties inside the With block throws
        ' NullReferenceException.
        With objInfo
            If Not (Me.myDeviceDetailInfo.Equals(.DeviceDetailInfo)) Then
                Return False
            End If
            If Not (Me.myPermanentSetting.Equals(.PermanentSetting)) Then
                Return False
            End If
            If Not (Me.myInterfaceSetting.Equals(.InterfaceSetting)) Then
                Return False
            End If
            If Not (Me.myNetworkSetting.Equals(.NetworkSetting)) Then
                Return False
            End If
            If Not (Me.myExternalCertificateInfoList.Equals(.ExternalCertificateInfoList)) Then
                Return False
            End If
            ' Reached only when all five members compared equal.
            Return True
        End With
    End Function
#End Region

End Class
