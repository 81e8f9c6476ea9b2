' Groups a CDeviceNameAddrSetting object and a key mode string. Copy fills a new instance from the
' child's own Copy and the key mode text, and Equals checks the child through its Equals before
' comparing the key mode ordinally.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CSystemPermanentSetting
        ''' <summary>
        ''' Created with the instance, so Copy and Equals can call into it without a check;
        ''' assigning Nothing through the property makes both throw NullReferenceException.
        ''' </summary>
        Private myDeviceNameAddrSetting As CDeviceNameAddrSetting = New CDeviceNameAddrSetting
        Private myKeyMode As String = ""

        Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal value As CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = value
            End Set
        End Property
        Public Property KeyMode() As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal value As String)
                myKeyMode = value
            End Set
        End Property

        Public Function Copy() As CSystemPermanentSetting
            Dim objCopy As CSystemPermanentSetting

            objCopy = New CSystemPermanentSetting

            With objCopy
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
                .KeyMode = Me.KeyMode
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            With objInfo
                ' The child is compared first, so a mismatch there returns False without KeyMode
                ' being read.
                If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
                If Not Me.KeyMode.Equals(.KeyMode) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
