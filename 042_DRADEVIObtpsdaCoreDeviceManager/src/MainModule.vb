Imports System.IO
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.AppUtility
Imports DRADEVIO.bt.psda.Core.DeviceManager.plugin.loader

''' <summary>
''' The program's start.
''' </summary>
Public Module MainModule

    ''' <summary>
    ''' Values the whole program shares. The folders follow one layout: what ships with the
    ''' program beside it, what the user makes under %LOCALAPPDATA%\DRADEVIO\PSDA.
    ''' </summary>
    Public Class MyApp
        ''' <summary>
        ''' Group of a newly registered device.
        ''' </summary>
        Public Const DefaultGroupName As String = "Default"
        Public Const Title As String = "Device Manager"
        ''' <summary>
        ''' Key the device plugins encrypt their local files and backups with.
        ''' </summary>
        Public Const CryptoKey As String = "DRADEVIO.bt.psda.Core.DeviceManager"
        ''' <summary>
        ''' Seconds without input after which the program closes.
        ''' </summary>
        Public Const TimeOutSeconds As Integer = 1800

        Private Shared ReadOnly UserFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\DRADEVIO\PSDA"
        ''' <summary>Bean definitions and the first device list, shipped with the program.</summary>
        Public Shared ReadOnly SystemFolder As String = Application.StartupPath + "\Systemdata"
        ''' <summary>DeviceList.bin and the device plugins' data.</summary>
        Public Shared ReadOnly DataFolder As String = UserFolder + "\Systemdata\Data"
        Public Shared ReadOnly LogFolder As String = UserFolder + "\Data\Log"
        Public Shared ReadOnly AppOptionFile As String = UserFolder + "\Systemdata\AppOption.xml"
        ''' <summary>The function plugins' list layouts (columns and widths); read only, defaults when missing.</summary>
        Public Shared ReadOnly GuiSettingFile As String = UserFolder + "\Systemdata\GuiData\AppGuiSetting.xml"
        ''' <summary>The setting templates the device plugins read and add to; the first start copies the program's Systemdata\Template.xml there.</summary>
        Public Shared ReadOnly TemplateFile As String = UserFolder + "\Systemdata\Template\Template.xml"
        Public Shared ReadOnly PluginFolder As String = Application.StartupPath + "\plugins\PSDA\runtime"
        Public Shared ReadOnly HelpFolder As String = PluginFolder + "\Help"
    End Class

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.AddMessageFilter(New CResourceMessageFilter())
        Directory.CreateDirectory(MyApp.DataFolder)
        Directory.CreateDirectory(MyApp.LogFolder)
        If Not File.Exists(MyApp.TemplateFile) Then
            Directory.CreateDirectory(MyApp.TemplateFile.Remove(MyApp.TemplateFile.LastIndexOf("\"c)))
            File.Copy(MyApp.SystemFolder + "\Template.xml", MyApp.TemplateFile)
        End If

        Dim appContext As New Bean("AppContext")
        appContext.SetValue("AppSystemFolder", MyApp.SystemFolder)
        appContext.SetValue("CoreDocumentFolder", MyApp.DataFolder)
        Dim mainForm As New GUI.FDeviceManager(appContext, CDevicePluginLoader.LoadDevicePlugins(MyApp.PluginFolder), CDevicePluginLoader.LoadFunctionPlugins(MyApp.PluginFolder))

        Dim watcher As New CTimeOutWatcher(MyApp.TimeOutSeconds, AddressOf mainForm.Close)
        Application.AddMessageFilter(watcher)
        watcher.Start()
        Application.Run(mainForm)
    End Sub

End Module
