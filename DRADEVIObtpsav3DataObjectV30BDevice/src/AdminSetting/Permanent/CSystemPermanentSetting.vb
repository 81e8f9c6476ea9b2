' Holds the permanent system setting, a device name/address setting plus a key mode string, in a
' form the XML serializer can read and write. Copy builds an independent instance and Equals
' compares two instances member by member, so a caller can clone a setting, edit the clone and
' then test whether anything changed.
Namespace AdminSetting.Permanent
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
Public Class CSystemPermanentSetting

    Private myDeviceNameAddrSetting As New Parameter.CDeviceNameAddrSetting
    Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
        Get
            Return myDeviceNameAddrSetting
        End Get
        Set(ByVal value As Parameter.CDeviceNameAddrSetting)
            myDeviceNameAddrSetting = value
        End Set
    End Property

    Private myKeyMode As String = ""
    Public Property KeyMode() As String
        Get
            Return myKeyMode
        End Get
        Set(ByVal value As String)
            myKeyMode = value
        End Set
    End Property

    ''' <summary>
    ''' オブジェクトの複製を行います。
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CSystemPermanentSetting
        Dim retObj As New CSystemPermanentSetting

        With retObj
            ' The nested setting is cloned through its own Copy, so edits made on the clone do not
            ' reach this object.
            .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy()
            .KeyMode = Me.KeyMode
        End With

        Return retObj
    End Function

    ''' <summary>
    ''' オブジェクトの比較を行います。
    ''' </summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:等しい, False:等しくない</returns>
    Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
        With objInfo
            ' Comparison stops at the first member that differs; an objInfo of Nothing throws when
            ' its members are read.
            If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
            If Not Me.KeyMode.Equals(.KeyMode) Then Return False
        End With

        Return True
    End Function
End Class
End Namespace
