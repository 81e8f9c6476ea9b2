Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

    ''' <summary>
    ''' A list of devices, as the program hands it to a function plugin.
    ''' </summary>
    Public Class CDeviceManagementInfoCollection
        Inherits CTypedCollection(Of CDeviceManagementInfo)

        ''' <summary>
        ''' Each device is copied, so the new list shares no CDeviceManagementInfo with this one.
        ''' </summary>
        Public Function Copy() As CDeviceManagementInfoCollection
            Dim result As New CDeviceManagementInfoCollection
            For Each info As CDeviceManagementInfo In List
                result.Add(info.Copy)
            Next
            Return result
        End Function

        ''' <summary>
        ''' How many devices have IsSelected2 set.
        ''' </summary>
        Public Function SelectecCount2() As Integer
            Dim count As Integer = 0
            For Each info As CDeviceManagementInfo In List
                If info.IsSelected2 Then count += 1
            Next
            Return count
        End Function

    End Class

End Namespace
