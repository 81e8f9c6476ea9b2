' Holds the permanent system settings for XML serialization: a nested device name and address
' object and a key mode string. Copy gives the new instance the nested object's own Copy result
' and the string as it is, and Equals checks the nested object first and then compares the key
' mode ordinally.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CSystemPermanentSetting
#Region "メンバー"
        ''' <summary>
        ''' Created here so a new instance has a non-Nothing nested object, because Copy and Equals
        ''' call into it without checks.
        ''' </summary>
        Private myDeviceNameAddrSetting As New CDeviceNameAddrSetting
        Private myKeyMode As String = ""
#End Region

#Region "プロパティ"
        Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
            Set(ByVal value As CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = value
            End Set
            Get
                Return myDeviceNameAddrSetting
            End Get
        End Property

        Public Property KeyMode() As String
            Set(ByVal value As String)
                myKeyMode = value
            End Set
            Get
                Return myKeyMode
            End Get
        End Property

#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        Public Function Copy() As CSystemPermanentSetting
            Dim ret As New CSystemPermanentSetting
            With ret
                .DeviceNameAddrSetting = DeviceNameAddrSetting.Copy
                .KeyMode = KeyMode
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            ' objInfo and the DeviceNameAddrSetting on this side must be non-Nothing, or
            ' NullReferenceException is thrown.
            With objInfo
                If Not DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then
                    Return False
                End If
                If Not KeyMode.Equals(.KeyMode) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
