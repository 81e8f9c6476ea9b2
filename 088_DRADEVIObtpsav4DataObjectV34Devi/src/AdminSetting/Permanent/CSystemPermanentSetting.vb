' Holds a device name/address child object and a key-mode string, and gives them copy and
' value-comparison behavior. Copy builds a new instance, copying the string and handing the child
' to its own Copy. Equals compares the child first, then the string.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

''' <summary>
''' System Permanent on BT_Marine
''' </summary>
Public Class CSystemPermanentSetting
    Private myDeviceNameAddrSetting As New CDeviceNameAddrSetting
    Private myKeyMode As String = ""

    Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
        Get
            Return myDeviceNameAddrSetting
        End Get
        Set(ByVal Value As CDeviceNameAddrSetting)
            myDeviceNameAddrSetting = Value
        End Set
    End Property

    Public Property KeyMode() As String
        Get
            Return myKeyMode
        End Get
        Set(ByVal Value As String)
            myKeyMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of CSystemPermanentSetting to Other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CSystemPermanentSetting
        Dim Other As CSystemPermanentSetting = New CSystemPermanentSetting
        With Other
            ' Takes the result of the child's own Copy instead of assigning the same reference to
            ' the new instance.
            .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
            .KeyMode = Me.KeyMode
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CSystemPermanentSetting 
    ''' </summary>
    ''' <returns>TRUE/FALSE</returns>
    Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
        ' This is Overloads, not Overrides, so a call made through an Object reference still uses
        ' Object.Equals. An objInfo of Nothing throws NullReferenceException here. A KeyMode set
        ' to Nothing on this instance also throws once its Equals is reached.
        With objInfo
            If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
            If Not Me.KeyMode.Equals(.KeyMode) Then Return False
        End With
        Return True
    End Function


End Class
End Namespace
