' Holds permanent system settings, a nested device name and address setting plus a key-mode
' string, as an XML-serializable node with matching Copy and Equals.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CSystemPermanentSetting

        Private myDeviceNameAddrSetting As New CDeviceNameAddrSetting
        ''' <summary>
        ''' Starts empty rather than Nothing, so Equals can call String.Equals on a fresh instance.
        ''' </summary>
        Private myKeyMode As String = ""

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The nested setting goes through its own Copy. KeyMode is assigned directly, as strings
        ''' are immutable.
        ''' </summary>
        Public Function Copy() As CSystemPermanentSetting
            Dim outPut As New CSystemPermanentSetting
            With outPut
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
                .KeyMode = Me.KeyMode
            End With
            Return outPut
        End Function

        ''' <summary>
        ''' Checks the nested setting first, then KeyMode with an ordinal, case-sensitive compare. A
        ''' Nothing objInfo or a Nothing member here throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            With objInfo
                If Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) = False Then
                    Return False
                End If
                If Me.KeyMode.Equals(.KeyMode) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
            Get
                Return Me.myDeviceNameAddrSetting
            End Get
            Set(ByVal value As CDeviceNameAddrSetting)
                Me.myDeviceNameAddrSetting = value
            End Set
        End Property

        Public Property KeyMode() As String
            Get
                Return Me.myKeyMode
            End Get
            Set(ByVal value As String)
                Me.myKeyMode = value
            End Set
        End Property

    End Class

End Namespace
