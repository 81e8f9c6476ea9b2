' Gets a device's settings, either from the device over the SDK or from the plug-in's encrypted
' local file, and gives them to the device window. FirstLoadDeviceSetting only builds the window
' and its title. The window's OnShown then creates its own instance of this class and calls
' LoadDeviceSetting, which stores the device in the window through DeviceData. After a load the
' caller reads DeviceManagementInfo, which holds the controller's replacement info when a device
' load succeeded.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.Library

Namespace MainControl
    ''' <summary>
    ''' CMfpLoadControlクラス
    ''' MFPからの設定情報取得を行います
    ''' </summary>
    Public Class CMfpLoadControl
        Private m_GsLpMPh10Plugin As CGsLpMPh10Plugin
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_Device As CDevice

        Private m_DataFolderPath As String
        Private m_LogFolderPath As String
        Private m_HelpFolderPath As String
        ''' <summary>
        ''' This stays False until a load succeeds, and LoadDeviceSetting returns Nothing while it
        ''' is False.
        ''' </summary>
        Private m_LoadResult As Boolean
        ''' <summary>
        ''' On a reload, loadMfpInfo skips the password and SSL checks and shows no error message.
        ''' </summary>
        Private m_Reload As Boolean
        ''' <summary>
        ''' LoadDeviceSetting and loadMfpInfo use this as the device window that owns the load.
        ''' </summary>
        Private m_Parent As GUI.Main.FDeviceView

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="_DataFolderPath">データフォルダパス</param>
        ''' <param name="_LogFolderPath">ログフォルダパス</param>
        ''' <param name="_HelpFolderPath">ヘルプフォルダパス</param>
        ''' <param name="_Plugin">GsLpMPh10Pluginクラス</param>
        ''' <param name="_Parent">読み込んだデータを表示する機器ウィンドウ</param>
        ''' <param name="_Reload">再取得フラグ.[In]再取得の場合True</param>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal _LogFolderPath As String, ByVal _HelpFolderPath As String, ByVal _Plugin As CGsLpMPh10Plugin, ByVal _Parent As Form, Optional ByVal _Reload As Boolean = False)
            m_DataFolderPath = _DataFolderPath
            m_LogFolderPath = _LogFolderPath
            m_HelpFolderPath = _HelpFolderPath
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_GsLpMPh10Plugin = _Plugin
            m_Reload = _Reload
            ' CType throws InvalidCastException for any other form type. Nothing stays Nothing,
            ' and FirstLoadDeviceSetting does not use m_Parent.
            m_Parent = CType(_Parent, GUI.Main.FDeviceView)
        End Sub

        ''' <summary>
        ''' 本体設定取得の前処理: the device window, titled after the loaded functions; it loads
        ''' the device when it is shown.
        ''' </summary>
        Public Function FirstLoadDeviceSetting() As Form
            Dim View As New GUI.Main.FDeviceView(m_GsLpMPh10Plugin)
            View.LogFolderPath = m_LogFolderPath
            ' Going through the property also hands the info to the plug-in.
            View.TargetDeviceManagementInfo = m_DeviceManagementInfo
            Dim strMsg As String = ""
            With m_DeviceManagementInfo
                ' The names of the functions to load are joined by '/' in list order. For example,
                ' AddressSetting and AuthSetting both with DoLoad True give '<address name>/<auth
                ' name> - group:register:host'; with none, the title starts with ' - '.
                For lp As Integer = 0 To .LoadConfigList.Count - 1
                    Dim _LoadConfig As CLoadConfig = .LoadConfigList.Item(lp)
                    If Not _LoadConfig.DoLoad Then Continue For
                    Dim strName As String = ""
                    Select Case _LoadConfig.FunctionKind
                        Case CEnumDefine.EFunction.AddressSetting
                            strName = CResource.GetResource("Message_LastAccess_AddressSetting", "", "") ' Address Setting
                        Case CEnumDefine.EFunction.AdminInfo
                            strName = CResource.GetResource("Message_LastAccess_AdminSetting", "", "")     ' Admin Setting
                        Case CEnumDefine.EFunction.AuthSetting
                            strName = CResource.GetResource("Message_LastAccess_AuthSetting", "", "")       ' Auth Setting
                        Case Else
                            ' Other function kinds add neither a name nor a separator.
                            Continue For
                    End Select
                    If strMsg <> "" Then strMsg = strMsg & "/"
                    strMsg = strMsg & strName
                Next
                strMsg = strMsg & " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
            End With
            View.Text = strMsg
            Return View
        End Function

        ''' <summary>
        ''' MFP(またはローカルファイル)から設定情報を取得し、機器ウィンドウに渡します
        ''' </summary>
        ''' <returns>取得したデバイス。失敗した場合はNothing</returns>
        Public Function LoadDeviceSetting() As CDevice
            ' LoadLocalFile is the SdkLibV322 base's shared method, reached through this plug-in's
            ' CLocalFileConctol; a Nothing result counts as failure.
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_GsLpMPh10Plugin.CryptoKey)
                m_LoadResult = m_Device IsNot Nothing
            Else
                loadMfpInfo()
            End If
            ' On failure the window's device is left as it was and the caller gets Nothing.
            If Not m_LoadResult Then
                Return Nothing
            End If

            ' The device's own settings (B02) are what the window starts from.
            m_Device.DeviceData = m_Device.DeviceDataB02.Copy
            ' DeviceDataB01 gets a second Copy call instead of reusing the object just put in
            ' DeviceData.
            m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy

            ' Setting DeviceData sets the window's TargetDevice, which its tree handler needs
            ' before any list can open.
            m_Parent.DeviceData = m_Device
            Return m_Device
        End Function

        Private Sub loadMfpInfo()
            ' On a first load, the password and the SSL setting are confirmed; on a reload, not.
            Dim LoadController As New SdkLibV322.PublicInterface.CLoadController(m_LogFolderPath, m_DataFolderPath, m_GsLpMPh10Plugin.CryptoKey, m_DeviceManagementInfo, m_Parent, Not m_Reload, Not m_Reload, m_Reload)
            ' SysOID_Collection must be set before Execute; it comes from the plug-in's
            ' target-device keys.
            LoadController.SysOID_Collection = m_GsLpMPh10Plugin.TargetDeviceKeyCollection
            LoadController.Execute()
            ' On failure m_Device and m_DeviceManagementInfo keep their earlier values.
            m_LoadResult = LoadController.LoadResult
            If m_LoadResult Then
                m_Device = LoadController.Device
                m_DeviceManagementInfo = LoadController.DeviceManagementInfo
            ElseIf Not m_Reload AndAlso LoadController.LastError <> SdkLibV322.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR _
                                AndAlso LoadController.LastError <> SdkLibV322.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL Then
                'キャンセルは表示しない。
                MessageBox.Show(m_Parent, CResource.GetResource("Message_LoadError", "", ""), m_GsLpMPh10Plugin.MessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) ' Load Error
            End If
        End Sub

        ''' <summary>
        ''' Read this after LoadDeviceSetting. It holds the SDK controller's info after a successful
        ''' device load, and otherwise the info given to the constructor.
        ''' </summary>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property

    End Class
End Namespace
