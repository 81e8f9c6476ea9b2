Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.AppUtility
Imports DRADEVIO.bt.psda.Core.DeviceManager.plugin.loader.proxyclass
Imports DRADEVIO.bt.psda.Core.DeviceManager.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.plugin.loader

Namespace GUI
    ''' <summary>
    ''' Main window: the device list, its registration, and opening a device through its plugin.
    ''' </summary>
    Public Class FDeviceManager
        Inherits Form

#Region "変数"
        Private m_DeviceListManager As CDeviceListManager
        Private m_DeviceLockManager As CDeviceLockManager
        Private m_Plugins As List(Of AbstractDevicePlugin)
        ''' <summary>The external applications found in the runtime folder.</summary>
        Private m_Launchers As List(Of IExternalAppLauncher)
        ''' <summary>The entry classes of the function plugins (CDevicePluginLoader.LoadFunctionPlugins).</summary>
        Private m_FunctionPlugins As List(Of Type)
        ''' <summary>The job of the function plugin that runs; the locks it asks for carry this ID.</summary>
        Private m_FunctionJobID As String
        Private WithEvents m_ExternalAppMenu As New ToolStripMenuItem("E&xternal applications")
        Private WithEvents m_DeviceListView As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
        ''' <summary>
        ''' The device whose plugin window is open; NotifyChangeDeviceManagement writes into it.
        ''' </summary>
        Private m_OpenDevice As Bean
        ''' <summary>Whether the plugin of the open device reported it (NotifyChangeDeviceManagement).</summary>
        Private m_Reported As Boolean
#End Region '変数

#Region "Public Method"
        Public Sub New(ByVal _AppContext As Bean, ByVal plugins As List(Of AbstractDevicePlugin), Optional ByVal functionPlugins As List(Of Type) = Nothing)
            m_Plugins = plugins
            m_FunctionPlugins = If(functionPlugins, New List(Of Type))
            m_DeviceListManager = New CDeviceListManager(_AppContext, New List(Of CPluginManifest))
            m_DeviceLockManager = New CDeviceLockManager(_AppContext)

            Text = MyApp.Title
            ClientSize = New Size(720, 400)
            Dim menu As New MenuStrip()
            Dim deviceMenu As New ToolStripMenuItem("&Device")
            deviceMenu.DropDownItems.Add("&Open...", Nothing, AddressOf OpenMenu_Click)
            deviceMenu.DropDownItems.Add("&Add...", Nothing, AddressOf AddMenu_Click)
            deviceMenu.DropDownItems.Add("&Edit...", Nothing, AddressOf EditMenu_Click)
            deviceMenu.DropDownItems.Add("De&lete", Nothing, AddressOf DeleteMenu_Click)
            deviceMenu.DropDownItems.Add("&Network settings...", Nothing, AddressOf NetworkMenu_Click)
            deviceMenu.DropDownItems.Add("Save as lo&cal file...", Nothing, AddressOf LocalFileMenu_Click)
            menu.Items.Add(deviceMenu)
            m_Launchers = CDevicePluginLoader.LoadExternalAppLaunchers(MyApp.PluginFolder)
            m_ExternalAppMenu.DropDownItems.Add("(none)").Enabled = False
            menu.Items.Add(m_ExternalAppMenu)
            Dim functionMenu As New ToolStripMenuItem("&Functions")
            For Each entry As Type In m_FunctionPlugins
                Dim target As Type = entry
                functionMenu.DropDownItems.Add(functionTitle(entry) + "...", Nothing, Sub() RunFunction(target, m_DeviceListManager.DeviceList))
            Next
            If functionMenu.DropDownItems.Count = 0 Then functionMenu.DropDownItems.Add("(none)").Enabled = False
            menu.Items.Add(functionMenu)
            Controls.Add(m_DeviceListView)
            Controls.Add(menu)
            MainMenuStrip = menu
            For Each itemName As String In m_DeviceListManager.ItemNameList
                m_DeviceListView.Columns.Add(itemName, CStr(m_DeviceListManager.ItemLabelTable(itemName)), 170)
            Next
            refreshDeviceList()
        End Sub

        Public ReadOnly Property DeviceListManager() As CDeviceListManager
            Get
                Return m_DeviceListManager
            End Get
        End Property
        Public ReadOnly Property DeviceLockManager() As CDeviceLockManager
            Get
                Return m_DeviceLockManager
            End Get
        End Property

        ''' <summary>
        ''' Opens the device in the window of its plugin (notes: lock, configure the plugin,
        ''' confirm the administrator, show the plugin's form, unlock). False when it did not open.
        ''' A device kept as a local file has no administrator to confirm (the plugins refuse it).
        ''' When its window closes, what the plugin's info holds is kept unless the plugin reported the
        ''' device itself (the load's saved password, a super restore left pending).
        ''' </summary>
        Public Function OpenDevice(ByVal device As Bean, ByVal password As String) As Boolean
            Dim plugin As AbstractDevicePlugin = findPlugin(device)
            If plugin Is Nothing Then
                MessageBox.Show("No plugin for the model of this device is installed.", Text)
                Return False
            End If
            Dim lockObject As Bean = m_DeviceLockManager.GetLockObject()
            lockObject.SetValue("Key", device.GetValueAsString("Key"))
            lockObject.SetValue("JobID", CJobUtility.GetJobID())
            If Not m_DeviceLockManager.CanEdit(lockObject.GetValueAsString("JobID"), lockObject.GetValueAsString("Key")) Then
                MessageBox.Show("The device is in use by another job.", Text)
                Return False
            End If
            m_DeviceLockManager.LockDevice(lockObject)
            m_OpenDevice = device
            m_Reported = False
            AddHandler plugin.OnChangeDeviceManagement, AddressOf plugin_ChangeDeviceManagement
            Try
                Dim info As CDeviceManagementInfo = CConverter.BeanToDeviceManagement(device, m_DeviceListManager.DeviceList.IndexOf(device), plugin)
                preparePlugin(plugin, info)
                If Not info.IsLocalFileManagement AndAlso Not plugin.ConfirmAdmin(password, Me) Then
                    MessageBox.Show("The administrator could not be confirmed.", Text)
                    Return False
                End If
                Using deviceForm As Form = plugin.GetDeviceInfoForm()
                    If deviceForm Is Nothing Then Return False
                    AddHandler deviceForm.Shown, AddressOf keepOnScreen
                    deviceForm.ShowDialog(Me)
                End Using
                ' The plugins that stamp the access dates declare NotifyLastAccessDate themselves; the base class has no such member.
                If plugin.GetType().GetMethod("NotifyLastAccessDate") IsNot Nothing Then
                    info = plugin.TargetDeviceManagementInfo
                    CObj(plugin).NotifyLastAccessDate(info)
                End If
                If Not m_Reported Then plugin_ChangeDeviceManagement(plugin.TargetDeviceManagementInfo.Copy())
                Return True
            Finally
                RemoveHandler plugin.OnChangeDeviceManagement, AddressOf plugin_ChangeDeviceManagement
                m_OpenDevice = Nothing
                m_DeviceLockManager.UnlockDevice(lockObject)
            End Try
        End Function

        ''' <summary>
        ''' Keeps the device's data that its plugin saved to a file (its File > Export) as a local file
        ''' in the data folder, through the plugin's SaveLocalFile, and adds to the list a copy of the
        ''' device managed from that file, which then opens from it. Nothing when the plugin did not save it.
        ''' </summary>
        Public Function SaveLocalFile(ByVal device As Bean, ByVal loadFileName As String) As Bean
            Dim plugin As AbstractDevicePlugin = findPlugin(device)
            If plugin Is Nothing Then Return Nothing
            Dim localDevice As Bean = device.Copy()
            localDevice.SetValue("Key", m_DeviceListManager.CreateNewDeviceBean().GetValueAsString("Key"))
            localDevice.SetValue("IsLocalFileManagement", True)
            localDevice.SetValue("LocalFileName", localDevice.GetValueAsString("Key") + ".dat")
            preparePlugin(plugin, CConverter.BeanToDeviceManagement(localDevice, m_DeviceListManager.DeviceList.Count, plugin))
            If Not plugin.SaveLocalFile(loadFileName, MyApp.CryptoKey, plugin.DataFolderPath + localDevice.GetValueAsString("LocalFileName"), MyApp.CryptoKey) Then
                MessageBox.Show("The local file could not be saved.", Text)
                Return Nothing
            End If
            m_DeviceListManager.DeviceList.Add(localDevice)
            saveDeviceList()
            Return localDevice
        End Function

        ''' <summary>
        ''' Runs a function plugin (its CWizardControl) over the devices, each as its device plugin
        ''' describes it, with the GUI settings and options of the program, and answers the
        ''' wizard's events. A device that another job holds is left out with FaultStatus
        ''' DeviceLock, and the user is told; those devices are returned. Locks that the wizard
        ''' leaves are released at the end.
        ''' </summary>
        Public Function RunFunction(ByVal entry As Type, ByVal devices As List(Of Bean)) As CDeviceManagementInfoCollection
            m_FunctionJobID = CJobUtility.GetJobID()
            Dim handedOver As New CDeviceManagementInfoCollection
            Dim skipped As New CDeviceManagementInfoCollection
            For Each device As Bean In devices
                Dim plugin As AbstractDevicePlugin = findPlugin(device)
                If plugin Is Nothing Then Continue For
                Dim info As CDeviceManagementInfo = CConverter.BeanToDeviceManagement(device, m_DeviceListManager.DeviceList.IndexOf(device), plugin)
                ' The list keeps no MAC address; the function plugins tell the devices apart by it.
                info.MacAddress = device.GetValueAsString("Key")
                ' Nor does it keep load choices or last accesses: no function is marked to load from
                ' earlier data; a function plugin reads what it needs from the device.
                For Each config As CLoadConfig In info.LoadConfigList
                    config.DoLoad = False
                Next
                If m_DeviceLockManager.CanEdit(m_FunctionJobID, device.GetValueAsString("Key")) Then
                    handedOver.Add(info)
                Else
                    info.FaultStatus = CDeviceManagementInfo.EFaultStatus.DeviceLock
                    skipped.Add(info)
                End If
            Next
            If skipped.Count > 0 Then
                MessageBox.Show(Me, "In use by another job, left out: " + String.Join(", ", skipped.Cast(Of CDeviceManagementInfo)().Select(Function(info) info.RegisterName)), Text)
            End If

            ' The function plug-ins' data folder, where they keep a copy of the file they write (003's settings file).
            IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\SYVOZA JALNEVO\PSDA\Systemdata\data")
            ' The definitions the function plug-ins ship (004's validator WSDL) go beside it, where they read them.
            Dim definitions As String = IO.Path.Combine(MyApp.PluginFolder, "Systemdata", "Data", "Define")
            If IO.Directory.Exists(definitions) Then
                For Each source As String In IO.Directory.GetFiles(definitions, "*", IO.SearchOption.AllDirectories)
                    Dim target As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\SYVOZA JALNEVO\PSDA\Systemdata\Data\Define\" + source.Substring(definitions.Length + 1)
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
                    IO.File.Copy(source, target, True)
                Next
            End If
            ' A wizard of several (004's) takes no owner.
            Dim appOption As CAppOption = CAppOption.CreateInstance(MyApp.AppOptionFile)
            Dim arguments As Object() = If(entry.GetConstructors()(0).GetParameters().Length = 3, New Object() {handedOver, MyApp.GuiSettingFile, appOption}, New Object() {handedOver, MyApp.GuiSettingFile, Me, appOption})
            Dim wizard As Object = Activator.CreateInstance(entry, arguments)
            joinEvent(wizard, "OnGetPlugin", "function_GetPlugin")
            joinEvent(wizard, "OnDeviceLockEvent", "function_DeviceLock")
            joinEvent(wizard, "OnReleaseDeivceLockEvent", "function_ReleaseDeviceLock")
            joinEvent(wizard, "OnDeviceAccessEvent", "function_DeviceAccess")
            joinEvent(wizard, "OnChangeDeviceManagementEvent", "function_ChangeDeviceManagement")
            joinEvent(wizard, "OnFileImportExecute", "function_FileImport")
            Try
                wizard.Execute()
            Finally
                function_ReleaseDeviceLock(handedOver)
            End Try
            Return skipped
        End Function

        ''' <summary>
        ''' Starts an external application for a device with the administrator password given
        ''' (Nothing: cancelled); reports the launcher's error, if any.
        ''' </summary>
        Public Sub LaunchExternalApp(ByVal launcher As IExternalAppLauncher, ByVal device As Bean, ByVal password As String)
            If password Is Nothing Then Return
            launcher.Execute(device.GetValueAsString("HostAddress"), device.GetValueAsString("RegistrationName"), "", password <> "", password)
            If launcher.LastError <> IExternalAppLauncher.EEXECUTE_ERROR.NONE Then
                MessageBox.Show(String.Format("{0} could not be started ({1}).", launcher.ApplicationName, launcher.LastError), Text)
            End If
        End Sub
#End Region 'Public Method

#Region "Private Method"
        Private Sub refreshDeviceList()
            m_DeviceListView.Items.Clear()
            For Each device As Bean In m_DeviceListManager.DeviceList
                Dim values As String() = m_DeviceListManager.ItemNameList.Cast(Of String)().Select(Function(n) If(device.GetValueAsString(n), "")).ToArray()
                m_DeviceListView.Items.Add(New ListViewItem(values) With {.Tag = device})
            Next
        End Sub

        Private Sub saveDeviceList()
            If Not m_DeviceListManager.Save() Then MessageBox.Show("The device list could not be saved.", Text)
            refreshDeviceList()
        End Sub

        ''' <summary>
        ''' Moves a window that starts partly off the screen onto it: the plugins' windows are centred
        ''' on this one, and Mono, unlike Windows, does not keep one larger than it on the screen.
        ''' </summary>
        Private Sub keepOnScreen(ByVal sender As Object, ByVal e As EventArgs)
            Dim form As Form = DirectCast(sender, Form)
            Dim area As Rectangle = Screen.FromControl(form).WorkingArea
            form.Location = New Point(Math.Max(area.Left, Math.Min(form.Left, area.Right - form.Width)), Math.Max(area.Top, Math.Min(form.Top, area.Bottom - form.Height)))
        End Sub

        ''' <summary>
        ''' The title a function plugin's entry gives itself, the one its wizard's window (FWizardMain in the entry's
        ''' namespace) shows: the plugin's resources (its My.Resources) hold it under the window's full name, as the
        ''' plugins' resource utilities key a window's title.
        ''' </summary>
        Private Shared Function functionTitle(ByVal entry As Type) As String
            Dim resources As Type = entry.Assembly.GetType(entry.Assembly.GetName().Name + ".My.Resources.Resources")
            Dim manager As Resources.ResourceManager = CType(resources.GetProperty("ResourceManager", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing, Nothing), Resources.ResourceManager)
            Return manager.GetString((entry.Namespace + ".FWizardMain").Replace("."c, "_"c))
        End Function

        Private Function findPlugin(ByVal device As Bean) As AbstractDevicePlugin
            Return m_Plugins.Find(Function(p) p.GetType().FullName = device.GetValueAsString("PluginName"))
        End Function

        ''' <summary>
        ''' Gives the plugin the program's folders, key, title and options, and the device.
        ''' </summary>
        Private Sub preparePlugin(ByVal plugin As AbstractDevicePlugin, ByVal info As CDeviceManagementInfo)
            plugin.DataFolderPath = MyApp.DataFolder + "\"
            plugin.LogFolderPath = MyApp.LogFolder
            plugin.HelpFolderPath = MyApp.HelpFolder
            plugin.CryptoKey = MyApp.CryptoKey
            plugin.MessageBoxTitle = MyApp.Title
            plugin.AppOptionInfo = CAppOption.CreateInstance(MyApp.AppOptionFile)
            plugin.TargetDeviceManagementInfo = info
        End Sub

        ''' <summary>
        ''' Joins a function plugin's event (its own delegate type) to a handler of this window.
        ''' </summary>
        Private Sub joinEvent(ByVal wizard As Object, ByVal eventName As String, ByVal handlerName As String)
            Dim wizardEvent As Reflection.EventInfo = wizard.GetType().GetEvent(eventName)
            If wizardEvent Is Nothing Then Return
            Dim handler As Reflection.MethodInfo = GetType(FDeviceManager).GetMethod(handlerName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            wizardEvent.AddEventHandler(wizard, [Delegate].CreateDelegate(wizardEvent.EventHandlerType, Me, handler))
        End Sub

        ''' <summary>
        ''' The list's device of a device handed to a function plugin (KeyIndex is its index).
        ''' </summary>
        Private Function functionDevice(ByVal info As CDeviceManagementInfo) As Bean
            Return m_DeviceListManager.DeviceList(info.KeyIndex)
        End Function

        Private Function functionLock(ByVal info As CDeviceManagementInfo) As Bean
            Dim lockObject As Bean = m_DeviceLockManager.GetLockObject()
            lockObject.SetValue("Key", functionDevice(info).GetValueAsString("Key"))
            lockObject.SetValue("JobID", m_FunctionJobID)
            Return lockObject
        End Function

        Private Sub function_GetPlugin(ByVal info As CDeviceManagementInfo, ByRef plugin As AbstractDevicePlugin)
            plugin = findPlugin(functionDevice(info))
            If plugin IsNot Nothing Then preparePlugin(plugin, info)
        End Sub

        ''' <summary>
        ''' The wizards lock and release on their worker threads.
        ''' </summary>
        Private Sub function_DeviceLock(ByVal info As CDeviceManagementInfo, ByVal releaseLock As Boolean)
            SyncLock m_DeviceLockManager
                If releaseLock Then
                    m_DeviceLockManager.UnlockDevice(functionLock(info))
                Else
                    m_DeviceLockManager.LockDevice(functionLock(info))
                End If
            End SyncLock
        End Sub

        Private Sub function_ReleaseDeviceLock(ByVal infoList As CDeviceManagementInfoCollection)
            For Each info As CDeviceManagementInfo In infoList
                function_DeviceLock(info, True)
            Next
        End Sub

        Private Sub function_DeviceAccess(ByVal info As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
            Global.DRADEVIO.bt.psda.Core.Library.Logger.CLogger.WriteLog(String.Format("{0} {1}: {2} {3} {4}", info.RegisterName, If(isEnd, "end", "start"), nStatus, sMsg, sMsg2))
        End Sub

        ''' <summary>
        ''' A wizard's file import (004's address book, users, tracks): the file the user chooses is read
        ''' into the file-import library's request, and the result goes back NONE (read, not yet imported),
        ''' CANCEL or the read's error; the wizard imports it with the library (ExecuteLoad).
        ''' </summary>
        Private Sub function_FileImport(ByVal request As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest, ByRef result As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CResult)
            result = New DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CResult
            Using dialog As New OpenFileDialog With {.Filter = "Text (*.txt;*.csv;*.ldif;*.ldf)|*.txt;*.csv;*.ldif;*.ldf|All files (*.*)|*.*"}
                If dialog.ShowDialog(If(request.CommonSetting.ParentForm, CType(Me, IWin32Window))) <> DialogResult.OK Then
                    result.Status = DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.CANCEL
                    Return
                End If
                Try
                    request.ImportData.FileData = IO.File.ReadAllText(dialog.FileName, System.Text.Encoding.Default)
                Catch ex As IO.IOException
                    result.Status = DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_USE
                    Return
                End Try
                request.ImportData.FileName = dialog.FileName
                request.ImportData.FileLineData = request.ImportData.FileData.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
                If request.ImportData.FileData = "" Then result.Status = DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_EMPTY
            End Using
        End Sub

        Private Sub function_ChangeDeviceManagement(ByVal info As CDeviceManagementInfo)
            If InvokeRequired Then
                Invoke(New Action(Of CDeviceManagementInfo)(AddressOf function_ChangeDeviceManagement), info)
                Return
            End If
            CConverter.DeviceManagementToBean(info, functionDevice(info))
            saveDeviceList()
        End Sub

        Private Function selectedDevice() As Bean
            If m_DeviceListView.SelectedItems.Count = 0 Then Return Nothing
            Return CType(m_DeviceListView.SelectedItems(0).Tag, Bean)
        End Function

        Private Sub plugin_ChangeDeviceManagement(ByVal info As CDeviceManagementInfo)
            m_Reported = True
            CConverter.DeviceManagementToBean(info, m_OpenDevice)
            saveDeviceList()
        End Sub

        Private Sub FDeviceManager_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            CExtractResource.DebugResource(Me)
        End Sub

        Private Sub OpenMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_DeviceListView.ItemActivate
            Dim device As Bean = selectedDevice()
            If device Is Nothing Then Return
            ' A password that the device's plugin saved (its load's Save box) is not asked for again.
            Dim password As String
            If Boolean.TrueString.Equals(device.GetValueAsString("IsLocalFileManagement")) Then
                password = ""
            ElseIf Boolean.TrueString.Equals(device.GetValueAsString("SavePassword")) Then
                password = device.GetValueAsString("Password")
            Else
                password = FDeviceEdit.AskPassword(Me)
            End If
            If password IsNot Nothing Then OpenDevice(device, password)
        End Sub

        Private Sub AddMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim device As Bean = m_DeviceListManager.CreateNewDeviceBean()
            If New FDeviceEdit(device, m_Plugins).ShowDialog(Me) <> DialogResult.OK Then Return
            m_DeviceListManager.DeviceList.Add(device)
            saveDeviceList()
        End Sub

        Private Sub EditMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim device As Bean = selectedDevice()
            If device Is Nothing Then Return
            Dim edited As Bean = device.Copy()
            If New FDeviceEdit(edited, m_Plugins).ShowDialog(Me) <> DialogResult.OK Then Return
            m_DeviceListManager.DeviceList(m_DeviceListManager.DeviceList.IndexOf(device)) = edited
            saveDeviceList()
        End Sub

        Private Sub DeleteMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim device As Bean = selectedDevice()
            If device Is Nothing Then Return
            If MessageBox.Show(String.Format("Delete {0}?", device.GetValueAsString("RegistrationName")), Text, MessageBoxButtons.YesNo) <> DialogResult.Yes Then Return
            m_DeviceListManager.DeviceList.Remove(device)
            saveDeviceList()
        End Sub

        Private Sub NetworkMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim device As Bean = selectedDevice()
            If device Is Nothing Then Return
            Using f As New FNetworkSetting(device)
                f.ShowDialog(Me)
            End Using
        End Sub

        Private Sub LocalFileMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim device As Bean = selectedDevice()
            If device Is Nothing Then Return
            Using dialog As New OpenFileDialog With {.Title = "The device's exported data"}
                If dialog.ShowDialog(Me) = DialogResult.OK Then SaveLocalFile(device, dialog.FileName)
            End Using
        End Sub

        ''' <summary>
        ''' Lists the external applications that are installed and accept the selected device's
        ''' model (its sysObjectID; the device list keeps no OpenAPI version).
        ''' </summary>
        Private Sub m_ExternalAppMenu_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles m_ExternalAppMenu.DropDownOpening
            m_ExternalAppMenu.DropDownItems.Clear()
            Dim device As Bean = selectedDevice()
            If device IsNot Nothing Then
                For Each launcher As IExternalAppLauncher In m_Launchers
                    If launcher.Installed() AndAlso launcher.CanLaunch(device.GetValueAsString("SysObjectId"), String.Empty) Then
                        Dim target As IExternalAppLauncher = launcher
                        m_ExternalAppMenu.DropDownItems.Add(launcher.ApplicationName, Nothing, Sub() LaunchExternalApp(target, device, FDeviceEdit.AskPassword(Me)))
                    End If
                Next
            End If
            If m_ExternalAppMenu.DropDownItems.Count = 0 Then m_ExternalAppMenu.DropDownItems.Add("(none)").Enabled = False
        End Sub
#End Region 'Private Method

    End Class
End Namespace
