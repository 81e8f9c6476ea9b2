''' ************************************************************************************************
''' <summary>
'''     装置の設定を表します。
''' </summary>
''' <remarks>
''' <para>Created         2011/02/28</para>
''' </remarks>
''' ************************************************************************************************
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV521.Device")> _
Public Class CDeviceAdminSetting

#Region "Field"

#End Region

#Region "Property"

    ''' *******************************************************************************
    ''' <summary>
    '''     装置詳細情報を取得または設定します。
    ''' </summary>
    ''' <value>設定する 装置詳細情報</value>
    ''' <returns>装置詳細情報</returns>
    ''' *******************************************************************************
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo

    ''' *******************************************************************************
    ''' <summary>
    '''     永久設定情報を取得または設定します。
    ''' </summary>
    ''' <value>設定する永久設定情報</value>
    ''' <returns>永久設定情報</returns>
    ''' *******************************************************************************
    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting

    ''' *******************************************************************************
    ''' <summary>
    '''     インターフェース情報を取得または設定します。
    ''' </summary>
    ''' <value>設定するインターフェース情報</value>
    ''' <returns>インターフェース情報</returns>
    ''' *******************************************************************************
    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting

    ''' *******************************************************************************
    ''' <summary>
    '''     ネットワーク設定情報を取得または設定します。
    ''' </summary>
    ''' <value>設定するネットワーク設定情報</value>
    ''' <returns>ネットワーク設定情報</returns>
    ''' *******************************************************************************
    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
#End Region

#Region "Constuctor"
    ''' ****************************************************************************************
    ''' <summary>
    '''     コンストラクタ（<see cref="CDeviceAdminSetting"/> 初期化）
    ''' </summary>
    ''' ****************************************************************************************
    Public Sub New()
        ' All four members start as fresh instances, so Copy and Equals can call into each one
        ' without a Nothing check on a newly built object.
        DeviceDetailInfo = New AdminSetting.CDeviceDetailInfo
        PermanentSetting = New AdminSetting.CDevicePermanentSetting
        InterfaceSetting = New AdminSetting.CInterfaceSetting
        NetworkSetting = New AdminSetting.CDeviceNetworkSetting
    End Sub
#End Region

#Region "Methods"

    ''' ****************************************************************************************
    ''' <summary>
    '''     インスタンスのコピーを作成します。
    ''' </summary>
    ''' <returns>コピーした <see cref="CDeviceAdminSetting"/></returns>
    ''' ****************************************************************************************
    Public Function Copy() As CDeviceAdminSetting

        ' New CDeviceAdminSetting creates empty members, and the With block immediately replaces
        ' each of them with a copy from this object made through that member's own Copy.
        Copy = New CDeviceAdminSetting

        With Copy
            ' A Nothing member in this object makes its Copy call throw NullReferenceException.
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
            .PermanentSetting = Me.PermanentSetting.Copy()
            .InterfaceSetting = Me.InterfaceSetting.Copy()
            ' A property added to the class must also be copied here, created in the constructor
            ' and compared in Equals.
            .NetworkSetting = Me.NetworkSetting.Copy()
        End With

    End Function

    ''' ****************************************************************************************
    ''' <summary>
    '''     データを比較する
    ''' </summary>
    ''' <returns>一致する場合は True</returns>
    ''' ****************************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean

        ' objInfo must not be Nothing. Members are compared in declaration order, each through its
        ' own Equals with the other object's member as argument, and the first difference returns
        ' False.
        With objInfo
            If Not DeviceDetailInfo.Equals(.DeviceDetailInfo) Then
                Return False
            ElseIf Not PermanentSetting.Equals(.PermanentSetting) Then
                Return False
            ElseIf Not InterfaceSetting.Equals(.InterfaceSetting) Then
                Return False
            ElseIf Not NetworkSetting.Equals(.NetworkSetting) Then
                Return False
            End If
        End With

        ' True means all four members matched, not that objInfo is the same object as this one.
        Return True

    End Function

#End Region

End Class
