Imports System.Xml.Serialization

#Region "CDeviceAdminSetting"
''' <summary>
''' Serialized under the DataObjectV322.Device XML namespace, which the other Device classes
''' share.
''' </summary>
<XmlType(Namespace:="DataObjectV322.Device")> _
Public Class CDeviceAdminSetting

#Region "Constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' XmlSerializer calls this constructor, so an element missing from the input leaves
        ' the default child created here rather than Nothing.
        DeviceDetailInfo = New AdminSetting.CDeviceDetailInfo()
        PermanentSetting = New AdminSetting.CDevicePermanentSetting()
        InterfaceSetting = New AdminSetting.CInterfaceSetting()
        NetworkSetting = New AdminSetting.CDeviceNetworkSetting()
    End Sub
#End Region

#Region "Property"

    ''' <summary>Device情報の集合となるCDeviceInfo</summary>
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo

    ''' <summary>PermanentSetting設定情報</summary>
    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting


    ''' <summary>Interface設定情報</summary>
    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting


    ''' <summary>ネットワーク情報</summary>
    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting

#End Region

#Region "Function"
    ''' <summary>
    ''' Copies core data.
    ''' </summary>
    ''' <returns>Copy CDeviceAdminSetting</returns>
    Function Copy() As CDeviceAdminSetting
        ' Deep copy: each of the four children is copied by its own Copy, so editing the
        ' result never changes this instance.
        Dim ret As New CDeviceAdminSetting
        With ret
            .DeviceDetailInfo = DeviceDetailInfo.Copy
            .PermanentSetting = PermanentSetting.Copy
            .InterfaceSetting = InterfaceSetting.Copy
            .NetworkSetting = NetworkSetting.Copy
        End With

        Return ret
    End Function

    ''' <summary>
    ''' Determines whether the specified CInfo is equal to the current CInfo.
    ''' </summary>
    ''' <param name="objInfo">The object to compare with the current object. </param>
    ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
    ''' <remarks>Gets a value indicating whether the current CInfo is the same as the specified CInfo.</remarks>
    Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' This is Overloads, not Overrides, so it is only reached when the argument is typed
        ' as CDeviceAdminSetting. Nothing as objInfo, or a child set to Nothing, throws
        ' NullReferenceException.
        With objInfo
            If DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then
                Return False
            End If
            If PermanentSetting.Equals(.PermanentSetting) = False Then
                Return False
            End If

            If InterfaceSetting.Equals(.InterfaceSetting) = False Then
                Return False
            End If
            If NetworkSetting.Equals(.NetworkSetting) = False Then
                Return False
            End If
        End With

        Return True
    End Function

#End Region

End Class
#End Region
