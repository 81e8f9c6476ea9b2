''' <summary>
''' A test class's stand-in device (stubs/OpenApiDevice), started in process with one of this
''' folder's data files, and the log folder its accesses write to.
''' </summary>
Public MustInherit Class StandInDeviceTest
    Implements IDisposable

    Protected ReadOnly m_Device As OpenApiDevice.DeviceServer
    Protected ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), Me.GetType().Name & Guid.NewGuid().ToString("N"))

    Protected Sub New(ByVal dataFile As String)
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dataFile))
        m_Device.Start(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Stop()
        If Directory.Exists(m_Folder) Then Directory.Delete(m_Folder, True)
    End Sub

End Class
