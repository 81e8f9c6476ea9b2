Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

    ''' <summary>
    ''' A device model that a plugin serves: its SNMP sysObjectID, firmware version and the name
    ''' the program shows for it.
    ''' </summary>
    Public Class CDeviceKey

        Public Property SysObjectId As String
        Public ReadOnly Property FWVersion As String
        Public ReadOnly Property DisplayName As String

        Public Sub New(ByVal sysObjectId As String, ByVal fwVersion As String, ByVal displayName As String)
            Me.SysObjectId = sysObjectId
            Me.FWVersion = fwVersion
            Me.DisplayName = displayName
        End Sub

        Public Function Copy() As CDeviceKey
            Return New CDeviceKey(SysObjectId, FWVersion, DisplayName)
        End Function

    End Class

    Public Class CDeviceKeyCollection
        Inherits CTypedCollection(Of CDeviceKey)
    End Class

End Namespace
