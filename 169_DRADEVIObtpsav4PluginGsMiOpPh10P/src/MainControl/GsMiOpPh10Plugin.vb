' Reads and writes device settings for one managed device by passing its device-management info,
' data and log folders and crypto key to the SDK load and write controllers or to the local
' settings file. CMfpLoadControl first runs an optional super-restore check and builds the
' FDeviceView window in FirstLoadDeviceSetting, then fills m_Device through LoadDeviceSetting and
' hands it to that window. CMfpWriteControl prepares edited address, authentication and admin
' data, writes it, and refreshes its device from the result. Both classes copy DeviceDataB02 into
' DeviceData and DeviceDataB01 after success and keep the last SDK error for callers.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility

Namespace MainControl

    ''' <summary>
    ''' CMfpLoadControlクラス
    ''' MFPからの設定情報取得を行います
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CMfpLoadControl
        ''' <summary>
        ''' Owning plugin; supplies the crypto key, message box title, folder paths and target
        ''' device keys used by the load paths.
        ''' </summary>
        Private m_GsMiOpPh10Plugin As CGsMiOpPh10Plugin
        Private m_DeviceManagementInfo As V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        ''' <summary>
        ''' Device produced by the last successful load; stays as it was when a load fails.
        ''' </summary>
        Private m_Device As CDevice

        Private m_DataFolderPath As String
        Private m_LogFolderPath As String
        Private m_HelpFolderPath As String
        ''' <summary>
        ''' Outcome of the last load attempt, set by the SDK path and by both local-file paths.
        ''' </summary>
        Private m_LoadResult As Boolean
        Private m_LastSdkError As Integer
        Private m_LastError As SdkLibV345.ComSequence.CSdkSequence.ESDKLIBERROR
        ''' <summary>
        ''' True when settings are fetched again; it suppresses every error message box in
        ''' loadMfpInfo and inverts the two flags given to the load controller.
        ''' </summary>
        Private m_Reload As Boolean
        ''' <summary>
        ''' Window that receives the loaded device in LoadDeviceSetting and is passed to the SDK
        ''' controller.
        ''' </summary>
        Private m_Parent As GUI.Main.FDeviceView

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="_DataFolderPath">データフォルダパス</param>
        ''' <param name="_LogFolderPath">ログフォルダパス</param>
        ''' <param name="_HelpFolderPath">ヘルプフォルダパス</param>
        ''' <param name="_iOpPh20Plugin">iOpPh20Pluginクラス</param>
        ''' <param name="_Reload">再取得フラグ.[In]再取得の場合True</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _DeviceManagementInfo As V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal _LogFolderPath As String, ByVal _HelpFolderPath As String, ByVal _iOpPh20Plugin As CGsMiOpPh10Plugin, ByVal _Parent As Form, Optional ByVal _Reload As Boolean = False)
            m_DataFolderPath = _DataFolderPath
            m_LogFolderPath = _LogFolderPath
            m_HelpFolderPath = _HelpFolderPath
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_GsMiOpPh10Plugin = _iOpPh20Plugin
            m_Reload = _Reload
            m_Parent = _Parent
        End Sub

        ''' <summary>
        ''' 本体設定再取得の前処理
        ''' </summary>        
        ''' <remarks></remarks>
        Public Function FirstLoadDeviceSetting() As System.Windows.Forms.Form
            ' The super-restore step runs only when a CONFIGSET_F load entry exists, is marked for
            ' loading, and restore is enabled in the management info.
            Dim LoadConfig As V2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
            LoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(V2.Plugin.InterfaceDefine.CEnumDefine.EFunction.CONFIGSET_F)
            If Not LoadConfig Is Nothing AndAlso LoadConfig.DoLoad AndAlso m_DeviceManagementInfo.SuperRestoreInfo.Enable = True Then
                Dim SuperRestoreControl As GUI.Main.SuperRestore.CSuperRestoreControl
                SuperRestoreControl = New GUI.Main.SuperRestore.CSuperRestoreControl(m_DeviceManagementInfo, m_GsMiOpPh10Plugin.LogFolderPath, m_GsMiOpPh10Plugin.DataFolderPath, m_GsMiOpPh10Plugin.HelpFolderPath)
                ' If Init fails, restore is switched off and the flow goes on to build the view
                ' instead of returning Nothing.
                If SuperRestoreControl.Init(m_GsMiOpPh10Plugin.DataFolderPath, m_GsMiOpPh10Plugin.CryptoKey) Then
                    ' A failed restore run returns Nothing, so the caller gets no view.
                    If SuperRestoreControl.Execute = False Then
                        Return Nothing
                    End If
                    If SuperRestoreControl.DeviceManagementInfo.SuperRestoreInfo.Enable Then
                        '復元未実施の場合
                        Return Nothing
                    End If
                Else
                    'データ未保存の場合
                    m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                    m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
                End If
                ' Reached after a successful restore or a failed Init; either way later steps use
                ' the restore control's management info.
                m_DeviceManagementInfo = SuperRestoreControl.DeviceManagementInfo
            End If
            Dim View As GUI.Main.FDeviceView
            View = New GUI.Main.FDeviceView(m_GsMiOpPh10Plugin)
            View.LogFolderPath = m_LogFolderPath
            ' m_Device is passed as it stands, so before any load has assigned it the view gets
            ' Nothing.
            View.TargetDevice = m_Device
            View.TargetDeviceManagementInfo = m_DeviceManagementInfo
            Dim strMsg As String
            strMsg = ""
            With m_DeviceManagementInfo
                ' Builds the window title from the functions marked for loading, joined with "/"
                ' in list order. With address and admin entries loaded it reads
                ' "AddressText/AdminText - Group:Register:Host".
                For lp As Integer = 0 To .LoadConfigList.Count - 1
                    Dim _LoadConfig As V2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
                    _LoadConfig = .LoadConfigList.Item(lp)
                    Select Case _LoadConfig.FunctionKind
                        Case V2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESSSET_F
                            If _LoadConfig.DoLoad Then
                                If strMsg <> "" Then strMsg = strMsg & "/"
                                strMsg = strMsg & Library.CResource.GetResource("Message_LastAccess_AddressSetting", "", "")
                            End If
                        Case V2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADMINISTRATOR_F
                            If _LoadConfig.DoLoad Then
                                If strMsg <> "" Then strMsg = strMsg & "/"
                                strMsg = strMsg & Library.CResource.GetResource("Message_LastAccess_AdminSetting", "", "")
                            End If
                        Case V2.Plugin.InterfaceDefine.CEnumDefine.EFunction.LOGINSRV_F
                            If _LoadConfig.DoLoad Then
                                If strMsg <> "" Then strMsg = strMsg & "/"
                                strMsg = strMsg & Library.CResource.GetResource("Message_LastAccess_AuthSetting", "", "")
                            End If
                    End Select
                Next
                ' With no matching function loaded, the title starts directly with " - ".
                strMsg = strMsg & " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
            End With
            View.Text = strMsg
            Return View
        End Function

        ''' <summary>
        ''' 最後に失敗したときのSdkLayerが返したエラー情報を取得します
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property LastError() As SdkLibV345.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                ' Set only on a failed SDK load, or reset to 0 by a successful local load; an
                ' exception during loading leaves the earlier value.
                Return m_LastError
            End Get
        End Property

        ''' <summary>
        ''' MFPから設定情報を取得します
        ''' </summary>
        ''' <returns>取得したデバイス</returns>
        ''' <remarks></remarks>
        Public Function LoadDeviceSetting() As CDevice
            'load
            If executeLoad() = False Then
                ' On failure nothing is copied and the parent window is not updated.
                Return Nothing
            End If

            'copyData
            With m_Device
                ' DeviceDataB02 gets defaults and validation first, so that DeviceData and
                ' DeviceDataB01, each set from its Copy, start from the same validated content.
                CCommon.SettingDefaultCollection(.DeviceDataB02)
                CCommon.AllValidator(.DeviceDataB02, m_Device)
                .DeviceData = .DeviceDataB02.Copy
                .DeviceDataB01 = .DeviceDataB02.Copy
            End With

            ' The parent window holds the same object that is returned, not a copy.
            m_Parent.DeviceData = m_Device
            Return m_Device
        End Function

        Private Sub loadMfpInfo()
            Dim LoadController As SdkLibV345.PublicInterface.CLoadController
            Dim blnOkng As Boolean
            Dim blnSyc As Boolean
            Try
                ' Both controller flags are the inverse of m_Reload: True on a first load and
                ' False on a reload.
                blnOkng = Not m_Reload
                blnSyc = Not m_Reload
                LoadController = New SdkLibV345.PublicInterface.CLoadController(m_LogFolderPath, m_DataFolderPath, m_GsMiOpPh10Plugin.CryptoKey, DirectCast(m_DeviceManagementInfo, V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo), m_Parent, blnOkng, blnSyc, m_Reload)
                ' Restricts the controller to the plugin's target device keys.
                LoadController.SysOID_Collection = (DirectCast(m_GsMiOpPh10Plugin.TargetDeviceKeyCollection, V2.Plugin.InterfaceDefine.CDeviceKeyCollection))
                LoadController.Execute()
                m_LoadResult = LoadController.LoadResult
                ' On success the controller's device and management info replace the local ones;
                ' on failure only the error fields change.
                If m_LoadResult Then
                    m_Device = LoadController.Device
                    m_DeviceManagementInfo = LoadController.DeviceManagementInfo
                Else
                    m_LastSdkError = LoadController.LastSdkError
                    m_LastError = LoadController.LastError
                    'キャンセルは表示しない。
                    If m_Reload = False AndAlso m_LastError <> 0 AndAlso m_LastError <> 66 Then
                        Dim Message As New Library.CMessageBox(m_GsMiOpPh10Plugin.MessageBoxTitle)
                        ' The open-API error name picks a dedicated message; any other failure
                        ' shows the general load error.
                        If LoadController.LastOpenApiError = "GeneralOverInspectLogLimit" Then
                            Message.ShowErrorMsg("Message_OverInspectLogLimit", "")
                        Else
                            Message.ShowErrorMsg("Message_LoadError", "")
                        End If

                    End If
                End If
            Catch ex As Exception
                ' An exception counts as a failed load but leaves the SDK error fields untouched.
                m_LoadResult = False
                If m_Reload = False Then
                    Dim Message As New Library.CMessageBox(m_GsMiOpPh10Plugin.MessageBoxTitle)
                    Message.ShowErrorMsg("Message_LoadError", "")
                End If
            Finally
                ' Drops the controller and forces a full garbage collection on every path, success
                ' or failure.
                LoadController = Nothing
                GC.Collect()
            End Try
        End Sub


        Private Sub loadLocalMfpInfo()
            ' Reads the device from the local file in the data folder with the plugin's key.
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_GsMiOpPh10Plugin.CryptoKey)
            ' When nothing is read, m_LoadResult and m_LastError keep their earlier values.
            If m_Device Is Nothing = False Then
                m_LoadResult = True
                m_LastError = 0
            End If

        End Sub

        Private m_LogFile As String
        Public ReadOnly Property LogFile() As String
            Get
                ' Never returns Nothing; an unset field is replaced by an empty string on first
                ' read.
                If m_LogFile Is Nothing Then
                    m_LogFile = ""
                End If
                Return m_LogFile
            End Get
        End Property

        Public Event OnNextLocal(ByVal sender As Double)

        Private Sub loadLocalMfpInfoV4()
            ' Same local read as loadLocalMfpInfo, but it also normalizes decimal text and sets
            ' m_LoadResult to False when nothing is read.
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_GsMiOpPh10Plugin.CryptoKey)
            If m_Device Is Nothing = False Then
                ChgDecimalpoint(m_Device)

                m_LoadResult = True
                m_LastError = 0
            Else
                m_LoadResult = False
            End If
        End Sub
        Public ReadOnly Property DeviceManagementInfo() As V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                ' After a successful load or restore this is the replaced instance, not the one
                ' passed to the constructor.
                Return m_DeviceManagementInfo
            End Get
        End Property
        ''' <summary>
        ''' Normalizes program-key numbers in all three data sets of the device; the results of the
        ''' inner calls are ignored and True is always returned.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As CDevice) As Boolean
            Me.ChgDecimalpoint(source.DeviceData.Address.ProgramKeyCollection)
            Me.ChgDecimalpoint(source.DeviceDataB01.Address.ProgramKeyCollection)
            Me.ChgDecimalpoint(source.DeviceDataB02.Address.ProgramKeyCollection)
            Return True
        End Function
        ''' <summary>
        ''' Each program key is converted in place through the CProgramKey overload.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As Device.Address.CProgramKeyCollection) As Boolean
            For Lp As Integer = 0 To source.Count - 1
                Me.ChgDecimalpoint(source.Item(Lp))
            Next
            Return True
        End Function
        ''' <summary>
        ''' Reads the text as fr-FR first, then en-US, and writes it back in the current culture.
        ''' Under an en-US current culture, "12,5" becomes "12.5", "1,234" is read by fr-FR as
        ''' 1.234, and "12.5" fails fr-FR and is read by en-US as 12.5. Text that neither culture
        ''' can read is returned unchanged.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As String) As String
            Dim val As String
            val = CStr(source)
            ' Empty or Nothing text is returned as is.
            If String.IsNullOrEmpty(val) Then Return source
            Dim dtmp As Double
            Try
                dtmp = Convert.ToDouble(val, System.Globalization.CultureInfo.GetCultureInfo("fr-FR"))
                val = Convert.ToString(dtmp, System.Globalization.CultureInfo.CurrentCulture)
            Catch exx As Exception
                Try
                    dtmp = Convert.ToDouble(val, System.Globalization.CultureInfo.GetCultureInfo("en-US"))
                    val = Convert.ToString(dtmp, System.Globalization.CultureInfo.CurrentCulture)
                Catch ex As Exception
                End Try

            End Try
            Return val
        End Function
        ''' <summary>
        ''' Rewrites scan size, erase margins, binding value and stamp positions; an exception stops
        ''' the remaining fields, keeps those already converted, and returns False.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As Device.Address.CProgramKey) As Boolean
            Try
                With source.ScanConfiguration
                    With .OriginalSize
                        .Dimension.X = Me.ChgDecimalpoint(.Dimension.X)
                        .Dimension.Y = Me.ChgDecimalpoint(.Dimension.Y)
                    End With
                    With .OriginalErase
                        .Center = Me.ChgDecimalpoint(.Center)
                        .Top = Me.ChgDecimalpoint(.Top)
                        .Bottom = Me.ChgDecimalpoint(.Bottom)
                        .Left = Me.ChgDecimalpoint(.Left)
                        .Right = Me.ChgDecimalpoint(.Right)
                    End With
                    With .Bind
                        .Value = Me.ChgDecimalpoint(.Value)
                    End With
                End With

                With source.PrintConfiguration.TextPrintInfo
                    With .DateStamp.PositionAdjust
                        .Horizontal.Value = Me.ChgDecimalpoint(.Horizontal.Value)
                        .Vertical.Value = Me.ChgDecimalpoint(.Vertical.Value)
                    End With
                    With .PageStamp.PositionAdjust
                        .Horizontal.Value = Me.ChgDecimalpoint(.Horizontal.Value)
                        .Vertical.Value = Me.ChgDecimalpoint(.Vertical.Value)
                    End With
                    With .Stamp.PositionAdjust
                        .Horizontal.Value = Me.ChgDecimalpoint(.Horizontal.Value)
                        .Vertical.Value = Me.ChgDecimalpoint(.Vertical.Value)
                    End With

                End With
            Catch ex As Exception
                Return False
            Finally

            End Try


            Return True
        End Function

    End Class

    ''' <summary>
    ''' CMfpWriteControlクラス
    ''' MFPへの設定情報の書き込みを行います
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CMfpWriteControl
        ''' <summary>
        ''' Management info sent with the write, replaced by the controller's copy after a
        ''' successful write.
        ''' </summary>
        Private m_DeviceManagementInfo As V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Private m_Device As CDevice

        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        ''' <summary>
        ''' Holds the outcome of the last write, whether it went to the device or to the local file.
        ''' </summary>
        Private m_LoadResult As Boolean
        Private m_LastSdkError As Integer
        Private m_LastError As SdkLibV345.ComSequence.CSdkSequence.ESDKLIBERROR
        Private m_LastOpenApiError As String
        Private m_CryptoKey As String
        ''' <summary>
        ''' Passed unchanged to both the SDK write controller and the local file writer.
        ''' </summary>
        Private m_CreateUserBoxAuto As Boolean
        Private m_Parent As GUI.Main.FDeviceView

        ''' <summary>
        ''' 最後に失敗したときのSdkLayerが返したエラー番号を取得します
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                ' Updated only when an SDK write fails; a local-file write never sets it.
                Return m_LastSdkError
            End Get
        End Property

        ''' <summary>
        ''' 最後に失敗したときのSdkLayerが返したエラー情報を取得します
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property LastError() As SdkLibV345.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return m_LastError
            End Get
        End Property

        ''' <summary>
        ''' 最後に失敗したときのSdkLayerが返したOpenAPIエラー情報を取得します
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                Return m_LastOpenApiError
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="_Device">デバイス情報</param>
        ''' <param name="_LogFolderPath">ログフォルダパス</param>
        ''' <param name="_DataFolderPath">データフォルダパス</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _DeviceManagementInfo As V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Device As CDevice, ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, ByVal _Parent As Form)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_Device = _Device
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_CryptoKey = _CryptoKey
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            m_Parent = _Parent
        End Sub

        ''' <summary>
        ''' MFPへ設定情報を書き込みます
        ''' </summary>
        ''' <param name="bolResult">書き込み結果</param>
        ''' <returns>書き込みに使用したデバイス情報</returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As CDevice
            'write
            bolResult = executeWrite()

            'copyData
            If bolResult Then
                ' Same copy sequence as after a load: DeviceDataB02 is defaulted and validated,
                ' then copied into DeviceData and DeviceDataB01.
                With m_Device
                    CCommon.SettingDefaultCollection(.DeviceDataB02)
                    CCommon.AllValidator(.DeviceDataB02, m_Device)
                    .DeviceData = .DeviceDataB02.Copy
                    .DeviceDataB01 = .DeviceDataB02.Copy
                End With

                ' Returns a Copy, unlike LoadDeviceSetting, which returns its own m_Device.
                Return m_Device.Copy
            End If
            Return Nothing
        End Function

        Private Sub writeMfpToFile()
            ' Writes the device to the local file, then reads it back, so m_Device becomes the
            ' stored content whatever the write result was.
            m_LoadResult = CLocalFileConctol.WriteToLocalFile(m_Device, m_DeviceManagementInfo, m_DataFolderPath, m_CryptoKey, m_CreateUserBoxAuto)
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_CryptoKey)
        End Sub

        Private Sub writeMfpInfo()
            ' Edited entries in DeviceData are prepared before the controller receives the device.
            Me.preConvertData(m_Device.DeviceData)
            Dim WriteController As SdkLibV345.PublicInterface.CWriteController
            WriteController = New SdkLibV345.PublicInterface.CWriteController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, m_Device, DirectCast(m_DeviceManagementInfo, V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo), m_CreateUserBoxAuto, m_Parent)
            WriteController.Execute()
            ' On success the controller's device and management info replace the local ones; on
            ' failure the three error fields are recorded and m_Device stays unchanged.
            m_LoadResult = WriteController.LoadResult
            If m_LoadResult Then
                m_Device = WriteController.Device
                m_DeviceManagementInfo = WriteController.DeviceManagementInfo
            Else
                m_LastSdkError = WriteController.LastSdkError
                m_LastError = WriteController.LastError
                m_LastOpenApiError = WriteController.LastOpenApiError
            End If
        End Sub

        ''' <summary>
        ''' Only entries whose edit flag is Appended or Modified are passed to UpdateSmbData, so
        ''' unchanged address and program-key entries are left as they are.
        ''' </summary>
        Private Sub preConvertData(ByVal targetData As Device.CDeviceData)
            Dim EditFlag As Device.Common.CEnumDefine.EEditFlag
            For lp As Integer = 0 To targetData.Address.AbbrCollection.Count - 1
                EditFlag = targetData.Address.AbbrCollection(lp).EditFlag
                If EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                    CAddressSetting.UpdateSmbData(targetData.Address.AbbrCollection(lp).SendConfiguration.AddressInfo)
                End If
            Next
            For lp As Integer = 0 To targetData.Address.ProgramKeyCollection.Count - 1
                EditFlag = targetData.Address.ProgramKeyCollection(lp).EditFlag
                If EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                    CAddressSetting.UpdateSmbData(targetData.Address.ProgramKeyCollection(lp).SendConfiguration.AddressInfo)
                End If
            Next
            ' Authentication settings are processed only when Modified; Appended does not apply
            ' here.
            If targetData.Authentication.AuthSetting.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                CAuthSetting.UpdateSmbData(targetData.Authentication.AuthSetting)
            End If


            ' Windows network admin settings are processed only when the administrator function is
            ' part of the load.
            If m_DeviceManagementInfo.IsLoadFunction(V2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADMINISTRATOR_F) Then
                CAdmin.UpdateSmbData(targetData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
            End If

        End Sub
        Private m_LogFile As String
        Public ReadOnly Property LogFile() As String
            Get
                ' Never returns Nothing; an unset field is turned into an empty string.
                If m_LogFile Is Nothing Then
                    m_LogFile = ""
                End If
                Return m_LogFile
            End Get
        End Property
        Public Event OnNextLocal(ByVal sender As Double)
    End Class

End Namespace
