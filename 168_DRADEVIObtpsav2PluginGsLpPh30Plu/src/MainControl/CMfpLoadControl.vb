' Loads a device's settings for the plugin, either from the MFP through the SDK load controller or
' from the encrypted local file, and builds the titled device view form. FirstLoadDeviceSetting
' can first run a super restore that replaces the management info. It then creates an FDeviceView
' whose title lists the functions chosen for loading. LoadDeviceSetting goes through executeLoad,
' which picks the local or MFP path. Both paths leave their outcome in m_LoadResult, m_Device and
' m_LastError, and on success the three device data sets are aligned. m_Reload turns off skip and
' save and suppresses error dialogs, so a reload caller reads LastError instead.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Plugin.GsLpPh30Plugin.GUI.Main.SuperRestore
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.GsLpPh30Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.GsLpPh30Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.GsLpPh30Plugin.Library

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace MainControl
    ''' <summary>
    ''' デバイス読込処理
    ''' </summary>
    Public Class CMfpLoadControl

#Region " メンバー変数 "
        ''' <summary>プラグインオブジェクト</summary>
        Private m_Phase3Plugin As CGsLpPh30Plugin
        ''' <summary>読込対象デバイス管理情報</summary>
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>読込対象デバイス情報</summary>
        Private m_Device As CDevice
        ''' <summary>作業用データフォルダパス</summary>
        Private m_DataFolderPath As String
        ''' <summary>作業用ログフォルダパス</summary>
        Private m_LogFolderPath As String
        ''' <summary>ヘルプフォルダパス</summary>
        Private m_HelpFolderPath As String
        ''' <summary>読込結果フラグ</summary>
        Private m_LoadResult As Boolean
        ''' <summary>SdkErrNo</summary>
        Private m_LastSdkError As Integer
        ''' <summary>エラー種別</summary>
        Private m_LastError As SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR
        ''' <summary>Reload(デバイス画面でのリロード操作)フラグ</summary>
        Private m_Reload As Boolean
        ''' <summary>メイン画面親オブジェクト</summary>
        Private m_Parent As FDeviceView
#End Region

#Region " コンストラクタ/デストラクタ "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                 ByVal _DataFolderPath As String, _
                                 ByVal _LogFolderPath As String, _
                                 ByVal _HelpFolderPath As String, _
                                 ByVal _Phase3Plugin As CGsLpPh30Plugin, _
                                 ByVal _Parent As Form, _
                                 Optional ByVal _Reload As Boolean = False)
            m_DataFolderPath = _DataFolderPath
            m_LogFolderPath = _LogFolderPath
            m_HelpFolderPath = _HelpFolderPath
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_Phase3Plugin = _Phase3Plugin
            m_Reload = _Reload
            ' DirectCast raises InvalidCastException unless _Parent is an FDeviceView or Nothing;
            ' this parent is later handed to the SDK load controller.
            m_Parent = DirectCast(_Parent, FDeviceView)
        End Sub
#End Region

#Region " メソッド "

        ''' <summary>
        ''' 管理情報設定
        ''' </summary>
        ''' <remarks>管理情報内の各機能の有効/無効に従って、メイン画面の読込対象機能選択エリアを表示し</remarks>
        Public Function FirstLoadDeviceSetting() As Form
            '初回読込判定・初回読込処理を行う
            Dim loadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.AUTHENTICATION)

            'SuperRestore対応
            If loadConfig IsNot Nothing _
                AndAlso loadConfig.DoLoad _
                AndAlso m_DeviceManagementInfo.SuperRestoreInfo.Enable Then
                ' Super restore runs only when an authentication load config exists, is marked
                ' DoLoad, and super restore is enabled; the restore control uses the plugin's
                ' folder paths, not the ones passed to this class.
                Dim sRestoreControl As New CSuperRestoreControl(m_DeviceManagementInfo, m_Phase3Plugin.LogFolderPath, _
                    m_Phase3Plugin.DataFolderPath, m_Phase3Plugin.HelpFolderPath)
                ' If Init fails the restore is not executed; Enable is cleared and FileName
                ' emptied, so later steps treat the device as having no restore file.
                If sRestoreControl.Init(m_Phase3Plugin.DataFolderPath, m_Phase3Plugin.CryptoKey) Then
                    If (Not sRestoreControl.Execute()) Then
                        ' A failed restore aborts the whole step: the caller receives Nothing and
                        ' no view form is created.
                        Return Nothing
                    End If
                Else
                    '復元ファイルが不正な場合、直接スーパーリストア無効.
                    m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                    m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
                End If
                ' This runs after both branches, so once the restore control exists the management
                ' info is taken from it, including after a failed Init.
                m_DeviceManagementInfo = sRestoreControl.DeviceManagementInfo
            End If

            Dim newForm As New FDeviceView(m_Phase3Plugin)
            newForm.LogFolderPath = m_LogFolderPath
            ' m_Device is assigned only by the load paths of this class, so this is the device
            ' from an earlier successful LoadDeviceSetting call, or Nothing if none has run.
            newForm.TargetDevice = m_Device
            newForm.TargetDeviceManagementInfo = m_DeviceManagementInfo

            '読込先画面タイトル設定
            Dim title As String = ""

            ' Builds the window title from the load configs in list order: each function with
            ' DoLoad set adds its resource text, joined by "/", and then group, register and host
            ' are appended.
            With m_DeviceManagementInfo
                '最終個別アクセス日時
                For Index As Integer = 0 To .LoadConfigList.Count - 1
                    Select Case .LoadConfigList.Item(Index).FunctionKind
                        Case InterfaceDefine.CEnumDefine.EFunction.ADDRESS
                            If (.LoadConfigList.Item(Index).DoLoad) Then
                                If title <> "" Then
                                    title = title & "/"
                                End If
                                title = title & CResource.GetResource("Message_LastAccess_AddressSetting", "", "")
                            End If
                        Case InterfaceDefine.CEnumDefine.EFunction.ADMIN
                            If (.LoadConfigList.Item(Index).DoLoad) Then
                                If title <> "" Then
                                    title = title & "/"
                                End If
                                title = title & CResource.GetResource("Message_LastAccess_AdminSetting", "", "")
                            End If
                        Case InterfaceDefine.CEnumDefine.EFunction.AUTHENTICATION
                            If (.LoadConfigList.Item(Index).DoLoad) Then
                                If title <> "" Then
                                    title = title & "/"
                                End If
                                title = title & CResource.GetResource("Message_LastAccess_AuthSetting", "", "")
                            End If
                    End Select
                Next
                ' Example: with ADDRESS and AUTHENTICATION loaded, group G, register R and host H,
                ' the title becomes "<address text>/<auth text> - G:R:H"; with no function loaded
                ' it begins directly with " - G:R:H".
                title = title & " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
            End With

            newForm.Text = title

            Return newForm
        End Function

        ''' <summary>Reloadエラーコード</summary>
        Public ReadOnly Property LastError() As SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                ' loadMfpInfo copies this from the SDK controller on failure, and the local path
                ' sets it to NO_ERROR on success; an exception in loadMfpInfo leaves it unchanged.
                Return m_LastError
            End Get
        End Property

        ''' <summary>
        ''' デバイス情報読込処理
        ''' </summary>
        ''' <returns>読込デバイス情報　失敗の場合はNothing</returns>
        ''' <remarks>デバイス情報読込を行う</remarks>
        Public Function LoadDeviceSetting() As CDevice
            ' Returns Nothing when the chosen path reported failure; the reason is then read
            ' through LastError.
            If (Not (executeLoad())) Then
                Return Nothing
            End If

            ' Defaults and validation are applied to DeviceDataB02 first; DeviceData and
            ' DeviceDataB01 are then set from its Copy, so all three data sets start from the same
            ' validated content.
            With m_Device
                CCommon.SettingDefaultCollection(.DeviceDataB02)
                CCommon.AllValidator(.DeviceDataB02, m_Device)
                .DeviceData = .DeviceDataB02.Copy
                .DeviceDataB01 = .DeviceDataB02.Copy
            End With

            Return m_Device
        End Function

        ''' <summary>
        ''' エディトフラグ設定
        ''' </summary>
        Private Sub SetEditFlag()
            ' Marks each named address abbreviation, group abbreviation, program key, track and
            ' user as Registered; entries with an empty name keep their current flag.
            For Each addressDataAbbr As Device.Address.CAbbr In m_Device.DeviceData.Address.AbbrCollection
                With addressDataAbbr
                    If Not .Name = "" Then
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    End If
                End With
            Next

            For Each addressDataGroupAbbr As Device.Address.CGroupAbbr In m_Device.DeviceData.Address.GroupAbbrCollection
                With addressDataGroupAbbr
                    If Not .Name = "" Then
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    End If
                End With
            Next

            For Each addressDataProgramKey As Device.Address.CProgramKey In m_Device.DeviceData.Address.ProgramKeyCollection
                With addressDataProgramKey
                    If Not .Name = "" Then
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    End If
                End With
            Next

            For Each authinfo As Device.UserAuth.CTrackInfo In m_Device.DeviceData.Authentication.TrackCollection
                With authinfo
                    If Not .TrackSetting.TrackName = "" Then
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    End If
                End With
            Next

            For Each authUser As Device.UserAuth.CUserInfo In m_Device.DeviceData.Authentication.UserCollection
                With authUser
                    If Not .AuthUserSetting.UserName = "" Then
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    End If
                End With
            Next

        End Sub

#Region " デバイス情報読込処理 "

        ''' <summary>
        ''' 読込処理: from the local file for a locally managed device, else from the MFP.
        ''' </summary>
        Private Function executeLoad() As Boolean
            ' Local file management takes precedence; the MFP is contacted only when
            ' IsLocalFileManagement is False.
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                loadLocalMfpInfo()
            Else
                loadMfpInfo()
            End If
            ' Both paths report through the m_LoadResult field rather than a return value, so this
            ' reads the outcome they left behind.
            Return m_LoadResult
        End Function

        ''' <summary>
        ''' MFP読込処理
        ''' </summary>
        ''' <remarks>MFPからデバイス情報の読込を行う</remarks>
        Private Sub loadMfpInfo()
            Dim loadController As SdkLibV23.PublicInterface.CLoadController
            Try
                'スキップして、次回起動時からスキップする場合　True
                Dim DoSkip As Boolean = Not m_Reload
                'SDK直接読み込み成功して、Bin/Deviceに保存する場合　True
                Dim DoSave As Boolean = Not m_Reload

                ' A first load passes True for DoSkip and DoSave. A reload passes False for both
                ' and sets the controller's reload flag, so a reload does not save to Bin/Device.
                loadController = New SdkLibV23.PublicInterface.CLoadController(m_LogFolderPath, m_DataFolderPath, _
                                m_Phase3Plugin.CryptoKey, m_DeviceManagementInfo, m_Parent, DoSkip, DoSave, m_Reload)
                loadController.Execute()

                ''読込結果チェック
                m_LoadResult = loadController.LoadResult
                ' On success the controller's device and management info replace this instance's,
                ' and LoadDeviceSetting then post-processes that device.
                If m_LoadResult Then
                    m_Device = loadController.Device
                    m_DeviceManagementInfo = loadController.DeviceManagementInfo
                Else
                    m_LastSdkError = loadController.LastSdkError
                    m_LastError = loadController.LastError
                    If (Not m_Reload) Then
                        ' The error dialog appears only outside reload and only for real errors;
                        ' NO_ERROR and USER_CANCEL fall through silently, so a cancelled load
                        ' returns Nothing without a message.
                        Select Case m_LastError
                            Case SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR, _
                                 SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL

                            Case Else
                                Dim mb As New Library.CMessageBox(m_Phase3Plugin.MessageBoxTitle)
                                mb.ShowErrorMsg("Message_LoadError", "")
                        End Select
                    End If
                End If

            Catch ex As Exception
                ' Any exception counts as a failed load; m_LastError and m_LastSdkError keep their
                ' previous values, and the message is again suppressed during reload.
                m_LoadResult = False
                If (Not m_Reload) Then
                    Dim mb As New Library.CMessageBox(m_Phase3Plugin.MessageBoxTitle)
                    mb.ShowErrorMsg("Message_LoadError", "")
                End If
            Finally
                loadController = Nothing
                ' Runs whether the load succeeded, failed or threw: the controller reference is
                ' dropped and a full garbage collection is forced.
                GC.Collect()
            End Try
        End Sub

#End Region

#Region " ローカルファイル読込処理 "
        ''' <summary>
        ''' ローカルファイル読込処理
        ''' </summary>
        Private Sub loadLocalMfpInfo()
            ' Reads the device from the local file in the data folder, decrypted with the plugin's
            ' crypto key.
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_Phase3Plugin.CryptoKey)

            ' m_LoadResult is only raised here, never cleared, so a Nothing device leaves it as it
            ' was, which is False on a fresh instance.
            If (Not m_Device Is Nothing) Then
                m_LoadResult = True

                m_LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
            End If
        End Sub

        ''' <summary>
        ''' ローカルファイル読込前のイベントを送信
        ''' </summary>
        Public Event OnNextLocal(ByVal sender As Double)

        ''' <summary>
        ''' ローカルファイル読込処理（バージョン）
        ''' </summary>
        ''' <remarks>Binファイルからデバイス情報の読込を行う</remarks>
        Private Sub loadLocalMfpInfoV4()
            ' Follows the same steps as loadLocalMfpInfo: success and NO_ERROR are recorded only
            ' when LoadLocalFile returns a device.
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_Phase3Plugin.CryptoKey)
            If (Not m_Device Is Nothing) Then
                m_LoadResult = True

                m_LastError = SdkLibV23.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
            End If
        End Sub
#End Region

#End Region

#Region " プロパティ定義 "
        ''' <summary>
        ''' デバイス設定情報
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                ' Every load path and FirstLoadDeviceSetting read m_DeviceManagementInfo, so a
                ' value set here governs the next call.
                m_DeviceManagementInfo = value
            End Set
        End Property

#End Region

    End Class
End Namespace
