' Plug-in 008 (CtrSPh10MR2, the same V5.1.5s data) compiles this file too.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.PublicInterface

Namespace MainControl
    ''' <summary>
    ''' 機器の設定画面を作り、機器(またはローカルファイル)からデータを読み込む。
    ''' </summary>
    Public Class CMfpLoadControl

        Private m_Plugin As AbstractDevicePlugin
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_DataFolderPath As String
        Private m_LogFolderPath As String
        Private m_HelpFolderPath As String
        Private m_Parent As Form
        ''' <summary>
        ''' Passed to the load controller. When True, the controller's first two flags are False and
        ''' its last is True; when False, the reverse.
        ''' </summary>
        Private m_Reload As Boolean

        ''' <summary>
        ''' _Reload is optional and defaults to False, which is the first-load setup.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal _LogFolderPath As String, ByVal _HelpFolderPath As String, ByVal _Plugin As AbstractDevicePlugin, ByVal _Parent As Form, Optional ByVal _Reload As Boolean = False)
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_DataFolderPath = _DataFolderPath
            m_LogFolderPath = _LogFolderPath
            m_HelpFolderPath = _HelpFolderPath
            m_Plugin = _Plugin
            m_Parent = _Parent
            m_Reload = _Reload
        End Sub

        ''' <summary>
        ''' 機器の設定画面を生成する。データは画面の表示時に読み込む。
        ''' </summary>
        Public Function FirstLoadDeviceSetting() As Form
            Dim view As New GUI.Main.FDeviceView(m_Plugin)
            view.LogFolderPath = m_LogFolderPath
            view.TargetDeviceManagementInfo = m_DeviceManagementInfo
            With m_DeviceManagementInfo
                ' The window title is the resource text, then " - ", then group:register:host. For
                ' example, group G, register R and host H give "... - G:R:H".
                view.Text = Library.CResource.GetResource("GUI.Main.FDeviceView", "", "") & " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
            End With
            Return view
        End Function

        ''' <summary>
        ''' 機器(ローカルファイル管理の場合はローカルファイル)からデータを読み込む。失敗した場合はNothing。
        ''' </summary>
        Public Function LoadDeviceSetting() As DataObjectV515s.CDevice
            Dim device As DataObjectV515s.CDevice = Nothing
            ' For local file management the device comes from the data folder. A failure here
            ' returns Nothing without showing a message.
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                device = SdkLibV515s.ComSequence.CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_Plugin.CryptoKey)
            Else
                Dim controller As New CLoadController(m_LogFolderPath, m_DataFolderPath, m_Plugin.CryptoKey, m_DeviceManagementInfo, m_Parent, Not m_Reload, Not m_Reload, m_Reload)
                controller.Execute()
                ' The held management info is replaced only after a successful load from the
                ' device.
                If controller.LoadResult Then
                    device = controller.Device
                    m_DeviceManagementInfo = controller.DeviceManagementInfo
                ElseIf controller.LastError <> SdkLibV515s.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL Then
                    MessageBox.Show(m_Parent, Library.CResource.GetResource("Message_LoadError", "", ""), m_Plugin.MessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            If device Is Nothing Then
                Return Nothing
            End If
            ' 編集用と編集前のデータは読み込んだデータから始める
            device.DeviceData = device.DeviceDataB02.Copy
            device.DeviceDataB01 = device.DeviceDataB02.Copy
            Return device
        End Function

        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property

    End Class
End Namespace
