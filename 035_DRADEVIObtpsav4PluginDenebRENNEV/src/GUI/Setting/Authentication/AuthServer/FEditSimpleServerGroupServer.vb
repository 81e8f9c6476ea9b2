' Written for plug-in 035, whose simple server-group server page (MfpSimpleServerGroupServerInfo) opens an editor no
' part holds: the IC-card server editor written in 176's folder (FEditIccServerGroupServer), over a simple-group server,
' which holds the same address, kind, port and search base.
Namespace GUI.Setting.Authentication.AuthServer
    ''' <summary>
    ''' The editor of one simple-group server: OK writes its address, kind, port and search base into
    ''' EditSimpleServerGroupServerInfo.
    ''' </summary>
    Public Class FEditSimpleServerGroupServer
        Inherits FEditIccServerGroupServer

        Public Property EditSimpleServerGroupServerInfo() As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupServerInfo
        Public Property OriginalSimpleServerGroupServerInfo() As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupServerInfo

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As v4.DataObjectV71.CDevice)
            MyBase.New(_ParameterInfo, _DeviceInfo)
            Me.Text = "Simple server group server"
        End Sub

        Protected Overrides ReadOnly Property EditServer() As Object
            Get
                Return EditSimpleServerGroupServerInfo
            End Get
        End Property

    End Class
End Namespace
