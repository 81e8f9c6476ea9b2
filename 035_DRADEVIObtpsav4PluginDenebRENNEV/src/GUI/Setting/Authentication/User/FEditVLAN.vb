Namespace GUI.Setting.Authentication.User
    ''' <summary>
    ''' The second network's (VLAN) user editor, which its users page opens: the first network's
    ''' editor, whose fields are the same.
    ''' </summary>
    Public Class FEditVLAN
        Inherits FEdit

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV71.CDevice, ByVal _Single As Boolean)
            MyBase.New(_ParameterInfo, _DeviceInfo, _Single)
        End Sub

    End Class
End Namespace
