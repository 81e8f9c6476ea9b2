Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

''' <summary>
''' The stand-in OpenAPI device (stubs/OpenApiDevice) started on a free port with one of this folder's data
''' files, and the device as the device list holds it; the SdkLibs' controllers run on a UI thread, as under a plug-in.
''' </summary>
Public Class StandInDevice
    Implements IDisposable

    Private ReadOnly m_Device As OpenApiDevice.DeviceServer
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "SdkLibV6xTests" & Guid.NewGuid().ToString("N"))

    Public Sub New(ByVal dataFile As String)
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dataFile))
        m_Device.Start(0)
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Stop()
        Directory.Delete(Folder, True)
    End Sub

    Public Function DeviceInfo(ByVal password As String) As CDeviceManagementInfo
        Dim info As New CDeviceManagementInfo
        info.HostAddress = "127.0.0.1:" & m_Device.Port
        info.ModelName = "Stand-in"
        info.AdminInfo.Password = password
        info.AdminInfo.SavePassword = True
        For Each func As CEnumDefine.EFunction In {CEnumDefine.EFunction.Address, CEnumDefine.EFunction.AuthorityGroup, CEnumDefine.EFunction.UserAuth, CEnumDefine.EFunction.USERLIST}
            info.LoadConfigList.Add(New CLoadConfig(func) With {.DoLoad = True, .DoWrite = True, .LoadOption = CEnumDefine.ELoadOption.FromDevice})
        Next
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.AdminSetting) With {.DoLoad = False})
        Return info
    End Function

    ''' <summary>
    ''' A copy of one of this folder's data files, written to folder, with the version's track mode on and the
    ''' tracks' names (Office, Lab) in its UserAuth.Parameter namespace, as that version writes them.
    ''' </summary>
    Public Shared Function WithTracksOn(ByVal dataFile As String, ByVal version As String, ByVal folder As String) As String
        Dim ns As String = "DataObject" & version & ".Device.UserAuth.Parameter"
        Dim text As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dataFile)).Replace("<TrackType xmlns=""" & ns & """>None<", "<TrackType xmlns=""" & ns & """>AccountPassword<")
        For Each name As String In {"Office", "Lab"}
            text = text.Replace("<TrackName>" & name & "</TrackName><EnableTrackPassword>", "<TrackName xmlns=""" & ns & """>" & name & "</TrackName><EnableTrackPassword>")
        Next
        Dim data As String = Path.Combine(folder, "device-tracks.xml")
        File.WriteAllText(data, text)
        Return data
    End Function

    ''' <summary>
    ''' A copy of one of this folder's data files, written to folder, with an IPv4 and two IPv6 DNS servers
    ''' (fd00::10, fd00::11) and a temporary rescue status (Tray1 Off, Tray2 On).
    ''' </summary>
    Public Shared Function WithDnsAndRescue(ByVal dataFile As String, ByVal folder As String) As String
        Dim data As String = Path.Combine(folder, "device-dns-rescue.xml")
        File.WriteAllText(data, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dataFile)) _
            .Replace("<TcpipGeneral />", "<TcpipGeneral><Dns><ServerList><Server><Index>1</Index><IpAddress>192.168.0.10</IpAddress></Server></ServerList><Ipv6ServerList><Server><Index>1</Index><IpAddress>fd00::10</IpAddress></Server><Server><Index>2</Index><IpAddress>fd00::11</IpAddress></Server></Ipv6ServerList></Dns></TcpipGeneral>") _
            .Replace("</PowerStatus>", "</PowerStatus><TemporaryRescue><Tray1>Off</Tray1><Tray2>On</Tray2></TemporaryRescue>"))
        Return data
    End Function

    Public Shared Sub OnUiThread(ByVal action As Action)
        Dim failure As Exception = Nothing
        Dim ui As New Thread(Sub()
                                 Try
                                     action()
                                 Catch ex As Exception
                                     failure = ex
                                 End Try
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ui.Join()
        If failure IsNot Nothing Then Throw New Exception("UI thread failed", failure)
    End Sub

    ''' <summary>
    ''' Runs a sequence over a shown parent form, as a plug-in's progress page gives it one, while a
    ''' timer closes each message box that the sequence shows over that form.
    ''' </summary>
    Public Shared Sub OverParent(ByVal action As Action(Of System.Windows.Forms.Form))
        OnUiThread(Sub()
                       Using parent As New System.Windows.Forms.Form With {.ShowInTaskbar = False}
                           Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
                           AddHandler closer.Tick, Sub() System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Where(Function(f) f IsNot parent).ToList().ForEach(Sub(f) f.Close())
                           Dim failure As Exception = Nothing
                           AddHandler parent.Shown, Sub()
                                                        closer.Start()
                                                        Try
                                                            action(parent)
                                                        Catch ex As Exception
                                                            failure = ex
                                                        Finally
                                                            closer.Stop()
                                                            parent.Close()
                                                        End Try
                                                    End Sub
                           System.Windows.Forms.Application.Run(parent)
                           closer.Dispose()
                           If failure IsNot Nothing Then Throw failure
                       End Using
                   End Sub)
    End Sub

End Class
