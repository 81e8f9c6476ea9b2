' Groups cloud connection settings: two CDefineItem rules, Enable and DeviceCommServiceUrl, plus
' four nested setting objects for initial setup, communication time, protocol and communication
' period, all created with the object. Copy and Equals each walk the six members in the same order
' and hand the work to each member's own Copy or Equals, so the depth of the copy and the meaning
' of equality come from those member types.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.DeviceInfoDetail.Parameter.CloudConnection

Namespace Define.Objects.DeviceInfoDetail
    ''' <summary>クラウド接続設定</summary>
    Public Class CCloudConnection

#Region " Private Members "
        ''' <summary>Enable</summary>
        Private myEnable As New CDefineItem()
        ''' <summary>DeviceCommServiceUrl</summary>
        Private myDeviceCommServiceUrl As New CDefineItem()
        ''' <summary>初期設定</summary>
        Private myObjInitialSetting As New CInitialSetting()
        ''' <summary>通信時間設定</summary>
        Private myObjCommTimeSetting As New CCommTimeSetting()
        ''' <summary>プロトコル設定</summary>
        Private myProtocolSetting As New CProtocolSetting()
        ''' <summary>通信間隔設定</summary>
        Private myPeriodSetting As New CPeriodSetting()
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

        ''' <summary>DeviceCommServiceUrl</summary>
        Public Property DeviceCommServiceUrl() As CDefineItem
            Get
                Return myDeviceCommServiceUrl
            End Get
            Set(ByVal value As CDefineItem)
                myDeviceCommServiceUrl = value
            End Set
        End Property

        ''' <summary>初期設定</summary>
        Public Property InitialSetting() As CInitialSetting
            Get
                Return myObjInitialSetting
            End Get
            Set(value As CInitialSetting)
                myObjInitialSetting = value
            End Set
        End Property

        ''' <summary>通信時間設定</summary>
        Public Property CommTimeSetting() As CCommTimeSetting
            Get
                Return myObjCommTimeSetting
            End Get
            Set(value As CCommTimeSetting)
                myObjCommTimeSetting = value
            End Set
        End Property

        ''' <summary>プロトコル設定</summary>
        Public Property ProtocolSetting() As CProtocolSetting
            Get
                Return myProtocolSetting
            End Get
            Set(value As CProtocolSetting)
                myProtocolSetting = value
            End Set
        End Property

        ''' <summary>通信間隔設定</summary>
        Public Property PeriodSetting() As CPeriodSetting
            Get
                Return myPeriodSetting
            End Get
            Set(value As CPeriodSetting)
                myPeriodSetting = value
            End Set
        End Property

#End Region

        ''' <summary>コピー</summary>
        ''' <returns>本クラスのValueオブジェクト</returns>
        Public Function Copy() As CCloudConnection
            ' Every member must be set, because a property left as Nothing makes its Copy call
            ' throw NullReferenceException. For Enable and DeviceCommServiceUrl, CDefineItem.Copy
            ' gives new items that still share their enumeration and pattern lists with the
            ' originals.
            Dim objInfo As New CCloudConnection
            With objInfo
                .Enable = Enable.Copy()
                .DeviceCommServiceUrl = DeviceCommServiceUrl.Copy()
                .InitialSetting = InitialSetting.Copy()
                .CommTimeSetting = CommTimeSetting.Copy()
                .ProtocolSetting = ProtocolSetting.Copy()
                .PeriodSetting = PeriodSetting.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>同一オブジェクト検査</summary>
        ''' <param name="objInfo">検査対象オブジェクト</param>
        ''' <returns>True:同一 / False:対象と異なる</returns>
        Public Shadows Function Equals(ByVal objInfo As CCloudConnection) As Boolean
            ' objInfo must not be Nothing; the first mismatching member returns False and the rest
            ' are skipped. The two CDefineItem members compare their lists by reference, so
            ' objects filled separately with equal values can differ, while a fresh Copy matches
            ' as far as those two members go.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If DeviceCommServiceUrl.Equals(.DeviceCommServiceUrl) = False Then Return False
                ' The nested settings are compared through their own Equals, so those types decide
                ' equality for the remaining four members.
                If InitialSetting.Equals(.InitialSetting) = False Then Return False
                If CommTimeSetting.Equals(.CommTimeSetting) = False Then Return False
                If ProtocolSetting.Equals(.ProtocolSetting) = False Then Return False
                If PeriodSetting.Equals(.PeriodSetting) = False Then Return False
            End With

            Return True
        End Function


    End Class
End Namespace
