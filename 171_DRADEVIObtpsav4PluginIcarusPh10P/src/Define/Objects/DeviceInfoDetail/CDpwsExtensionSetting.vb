' Pairs an Enable rule held as a CDefineItem with a CProxySettingList of proxy settings, both
' created with the object. Copy builds a new object from each member's own Copy. Equals compares
' Enable first, then the proxy list through its own Equals, stopping at the first difference.
Option Strict Off

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.DeviceInfoDetail.Parameter.ProxySetting

Namespace Define.Objects.DeviceInfoDetail
    ''' <summary>DPWS拡張設定</summary>
    Public Class CDpwsExtensionSetting

#Region " Private Members "

        ''' <summary>Enable</summary>
        Private myEnable As New CDefineItem()
        ''' <summary>プロキシー設定</summary>
        Private myProxySettingList As New CProxySettingList()

#End Region

#Region " Properties "

        ''' <summary>Enable</summary>
        Public Property Enable() As CDefineItem
            Get
                Return myEnable
            End Get
            Set(ByVal value As CDefineItem)
                myEnable = value
            End Set
        End Property

        ''' <summary>プロキシー設定</summary>
        Public Property ProxySettingList() As CProxySettingList
            Get
                Return myProxySettingList
            End Get
            Set(ByVal value As CProxySettingList)
                myProxySettingList = value
            End Set
        End Property

#End Region

        ''' <summary>コピー</summary>
        ''' <returns>本クラスのValueオブジェクト</returns>
        Public Function Copy() As CDpwsExtensionSetting
            ' Both members must be set, since Copy is called on each without a Nothing check; the
            ' Enable copy still shares its enumeration and pattern lists with this one through
            ' CDefineItem.Copy.
            Dim objInfo As New CDpwsExtensionSetting
            With objInfo
                ' Enable and ProxySettingList each go through their own Copy, so changes on the
                ' copy do not show here.
                .Enable = Me.Enable.Copy()
                .ProxySettingList = Me.ProxySettingList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>同一オブジェクト検査</summary>
        ''' <param name="objInfo">検査対象オブジェクト</param>
        ''' <returns>True:同一 / False:対象と異なる</returns>
        Public Shadows Function Equals(ByVal objInfo As CDpwsExtensionSetting) As Boolean
            ' objInfo must not be Nothing; CDefineItem.Equals compares lists by reference, so this
            ' object equals a fresh Copy in Enable but not one whose Enable was filled separately.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.ProxySettingList.Equals(.ProxySettingList) = False Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
