' Loads a device's settings, either from a local file read with the plugin's crypto key or from
' the device through CLoadController, and prepares the view that shows them.
' FirstLoadDeviceSetting may run a super-restore first and builds the titled FDeviceView.
' LoadDeviceSetting then fills m_Device through executeLoad, normalises DeviceDataB02 and copies
' it into DeviceData and DeviceDataB01. m_DeviceManagementInfo is shared state that super-restore
' or a successful remote load may replace, and m_LoadResult, m_LastError and m_LastSdkError carry
' each loader's outcome back to the public methods.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Main.SuperRestore
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV42.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV42.PublicInterface
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.SdkLibV42.ComSequence
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CLocalFileConctol
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility.CCommon

Namespace MainControl
    ''' <summary>
    ''' MFP情報ロードコントロールクラス
    ''' </summary>
    Partial Public Class CMfpLoadControl
#Region " インスタンス変数定義 "

        ''' <summary>プラグインインスタンス</summary>
        Private m_GartaLia As Plugin.GartaLia.CGartaLia

        ''' <summary>設定管理情報</summary>
        Private m_DeviceManagementInfo As CDeviceManagementInfo

        ''' <summary>機器設定情報</summary>
        Private m_Device As CDevice

        ''' <summary>データフォルダパス</summary>
        Private m_DataFolderPath As String

        ''' <summary>ログフォルダパス</summary>
        Private m_LogFolderPath As String

        ''' <summary>ヘルプフォルダパス</summary>
        Private m_HelpFolderPath As String

        ''' <summary>MFP情報ロード処理戻り値</summary>
        Private m_LoadResult As Boolean

        ''' <summary>SDK処理エラーコード</summary>
        Private m_LastSdkError As Integer

        ''' <summary>最後に発生したプラグインエラーコード</summary>
        Private m_LastError As ESDKLIBERROR

        ''' <summary>再読み込みフラグ</summary>
        Private m_Reload As Boolean

        ''' <summary>親画面</summary>
        Private m_Parent As FDeviceView
#End Region


#Region " コンストラクタ・デストラクタ "

        ''' <summary>
        ''' Only stores its arguments; nothing loads until FirstLoadDeviceSetting or
        ''' LoadDeviceSetting runs. _Parent is typed Form but kept in an FDeviceView field, so it
        ''' must be an FDeviceView at run time or the assignment throws InvalidCastException.
        ''' _Reload sets reload mode: the write flags given to the load sequences become False and
        ''' remote load errors show no message.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DataFolderPath As String, _
                        ByVal _LogFolderPath As String, ByVal _HelpFolderPath As String, _
                        ByVal _GartaLia As CGartaLia, ByVal _Parent As Form, Optional ByVal _Reload As Boolean = False)

            ' 引数の保持
            m_DataFolderPath = _DataFolderPath
            m_LogFolderPath = _LogFolderPath
            m_HelpFolderPath = _HelpFolderPath
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_GartaLia = _GartaLia
            m_Reload = _Reload
            m_Parent = _Parent
        End Sub

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' When the device-setting entry is marked for loading and super-restore is enabled, a
        ''' CSuperRestoreControl runs first. Nothing is returned, and no view is made, if Execute
        ''' fails or if restore info still reports Enable afterwards. Otherwise a view is built
        ''' whose title lists the loaded functions followed by group, register and host.
        ''' </summary>
        Public Function FirstLoadDeviceSetting() As Form

            ' The Nothing check below covers a list that has no device-setting entry.
            Dim FirstloadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.DeviceSetting)

            'スーパーリストア処理
            If Not FirstloadConfig Is Nothing AndAlso FirstloadConfig.DoLoad AndAlso m_DeviceManagementInfo.SuperRestoreInfo.Enable Then

                Dim superRestoreControl As CSuperRestoreControl = New CSuperRestoreControl(m_DeviceManagementInfo, _
                                                                                           m_GartaLia.LogFolderPath, _
                                                                                           m_GartaLia.DataFolderPath, _
                                                                                           m_GartaLia.HelpFolderPath)

                ' Init and the constructor above use the plugin's own folders and crypto key, not
                ' the paths given to this class.
                If superRestoreControl.Init(m_GartaLia.DataFolderPath, m_GartaLia.CryptoKey) Then
                    '初期化成功

                    'スーパーリストア処理実行
                    If Not superRestoreControl.Execute() Then
                        Return Nothing
                    End If

                    ' A successful Execute that leaves Enable set still returns Nothing, so the
                    ' view opens only once restore info reports it disabled.
                    If superRestoreControl.DeviceManagementInfo.SuperRestoreInfo.Enable Then
                        Return Nothing
                    End If
                Else
                    '初期化失敗
                    m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                    m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
                End If

                '設定管理情報の更新
                m_DeviceManagementInfo = superRestoreControl.DeviceManagementInfo
            End If

            Dim l_FDeviceView As FDeviceView
            l_FDeviceView = New FDeviceView(m_GartaLia)
            l_FDeviceView.LogFolderPath = m_LogFolderPath
            ' m_Device is passed as it stands at call time; in this class it is filled by the load
            ' methods.
            l_FDeviceView.TargetDevice = m_Device
            l_FDeviceView.TargetDeviceManagementInfo = m_DeviceManagementInfo

            ' Labels are added in LoadConfigList order, only for entries with DoLoad set, joined
            ' by "/". Example: Addr and DeviceSetting loaded, Admin not, gives "<address
            ' text>/<auth text> - G:R:H"; with none loaded the title starts with " - ".
            Dim l_LastAccess As String = ""
            Dim str As String
            With m_DeviceManagementInfo
                For CountLoadConfig As Integer = 0 To .LoadConfigList.Count - 1
                    With .LoadConfigList.Item(CountLoadConfig)

                        Select Case .FunctionKind
                            Case EFunction.Addr
                                If .DoLoad Then
                                    If l_LastAccess <> "" Then l_LastAccess &= "/"
                                    l_LastAccess &= CResource.GetResource("Message_LastAccess_AddressSetting", "", "")
                                End If
                            Case EFunction.Admin
                                If .DoLoad Then
                                    If l_LastAccess <> "" Then l_LastAccess &= "/"
                                    l_LastAccess &= CResource.GetResource("Message_LastAccess_AdminSetting", "", "")
                                End If
                            Case EFunction.DeviceSetting
                                If .DoLoad Then
                                    If l_LastAccess <> "" Then l_LastAccess &= "/"
                                    l_LastAccess &= CResource.GetResource("Message_LastAccess_AuthSetting", "", "")
                                End If
                        End Select
                    End With
                Next

                str = l_LastAccess & " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
                l_LastAccess = str

            End With

            l_FDeviceView.Text = l_LastAccess

            Return l_FDeviceView
        End Function

        ''' <summary>
        ''' 処理完了時のエラーコードを取得する。
        ''' </summary>
        Public ReadOnly Property LastError() As ESDKLIBERROR
            Get
                Return m_LastError
            End Get
        End Property

        ''' <summary>
        ''' MFP情報の読込を行う
        ''' </summary>
        Public Function LoadDeviceSetting() As CDevice


            ' MFP情報ロード(Local/Remote)
            If executeLoad() = False Then
                Return Nothing
            End If

            ' DeviceDataB02 gets defaults and validation, then DeviceData and DeviceDataB01 are
            ' replaced by copies of it, so all three start from the same normalised data.
            SettingDefaultCollection(m_Device.DeviceDataB02)
            AllValidator(m_Device.DeviceDataB02, m_Device)

            m_Device.DeviceData = m_Device.DeviceDataB02.Copy
            m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy

            ' Reached only on success, so after a failed load the parent keeps its previous data
            ' and the caller gets Nothing.
            m_Parent.DeviceData = m_Device

            Return CType(m_Device, CDevice)
        End Function

        ''' <summary>
        ''' MFP情報のロードを行う(リモート)。
        ''' </summary>
        ''' <summary>
        ''' Reads from the local file when the device is managed from one, else from the device.
        ''' </summary>
        Private Function executeLoad() As Boolean
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                loadLocalMfpInfoV4()
                ' The local path has no progress of its own, so the parent's OnNextProgress is
                ' subscribed and sent 100 to show completion.
                AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
                RaiseEvent OnNextLocal(100)
            Else
                loadMfpInfo()
            End If
            ' Both loaders assign m_LoadResult on every path, so this reflects the load just run.
            Return m_LoadResult
        End Function

        ''' <summary>
        ''' Copies the controller's outcome into this instance: device and management info on
        ''' success, SDK and plugin error codes on failure.
        ''' </summary>
        Private Sub loadMfpInfo()
            Dim loadInfoControl As CLoadController

            ' m_LoadResult is not reset first, and any exception is swallowed; a throw sets it to
            ' False.
            Try
                ' Reload gives False for both flags and a first load True; the local V4 loader
                ' builds the same flags from m_Reload.
                Dim WriteBasicFlag As Boolean = Not m_Reload
                Dim WriteDetailFlag As Boolean = Not m_Reload
                loadInfoControl = New CLoadController(m_LogFolderPath, m_DataFolderPath, _
                                                      m_GartaLia.CryptoKey, _
                                                      m_DeviceManagementInfo, _
                                                      m_Parent, _
                                                      WriteBasicFlag, WriteDetailFlag, _
                                                      m_Reload)
                '上書き時に選択済機種へのアクセスを抑止する
                loadInfoControl.SysOID_Collection = m_GartaLia.TargetDeviceKeyCollection
                'MFPのロードを行う
                loadInfoControl.Execute()
                ' ロード処理戻り値
                m_LoadResult = loadInfoControl.LoadResult
                If m_LoadResult = True Then
                    ' 機器管理情報
                    m_Device = loadInfoControl.Device
                    ' 設定管理情報
                    m_DeviceManagementInfo = loadInfoControl.DeviceManagementInfo

                Else
                    ' SDKエラーコードの取得
                    m_LastSdkError = loadInfoControl.LastSdkError


                    ' エラーコード
                    m_LastError = loadInfoControl.LastError
                    ' Messages appear only on a first load and not for NO_ERROR or USER_CANCEL, so
                    ' a failed reload is silent and callers must read LastError.
                    If m_Reload = False Then

                        'エラー発生時、処理をキャンセルか正常終了した時はエラーメッセージを表示させない。
                        If m_LastError <> ESDKLIBERROR.NO_ERROR _
                            AndAlso m_LastError <> ESDKLIBERROR.USER_CANCEL Then
                            ' エラーメッセージを表示する
                            Dim ErrMsg As New CMessageBox(m_GartaLia.MessageBoxTitle)

                            ' An over-inspect-log-limit OpenAPI error gets its own message; any
                            ' other failure shows the generic load error.
                            If loadInfoControl.LastOpenApiError = "GeneralOverInspectLogLimit" Then
                                ErrMsg.ShowErrorMsg("Message_OverInspectLogLimit", "")
                            Else
                                ErrMsg.ShowErrorMsg("Message_LoadError", "")
                            End If

                        End If
                    End If

                End If


            Catch ex As Exception
                m_LoadResult = False
            Finally
                loadInfoControl = Nothing
                GC.Collect()
            End Try
        End Sub

        ''' <summary>
        ''' MFP情報のロードを行う(ローカル)
        ''' </summary>
        Private Sub loadLocalMfpInfo()

            ' ローカルファイルからMFP情報をロードする
            m_Device = LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_GartaLia.CryptoKey)
            ' When LoadLocalFile returns Nothing, m_LoadResult and m_LastError keep their earlier
            ' values.
            If Not m_Device Is Nothing Then
                ' ロード処理戻り値
                m_LoadResult = True
                ' エラーコードをクリアする
                m_LastError = 0
            End If

        End Sub

        ''' <summary>
        ''' Raised with 100 after a local load; the value is a progress amount handed to the
        ''' parent's OnNextProgress.
        ''' </summary>
        Public Event OnNextLocal(ByVal sender As Double)

        Public ReadOnly Property LogFile() As String
            Get
                ' Returns "" instead of Nothing, storing "" in the field on first read.
                If m_LogFile Is Nothing Then
                    m_LogFile = ""
                End If
                Dim retLogFile As String
                retLogFile = m_LogFile
                Return retLogFile
            End Get
        End Property
        Private m_LogFile As String

        ''' <summary>
        ''' V4用のロード
        ''' </summary>
        Private Sub loadLocalMfpInfoV4()

            ' ローカルファイルからMFP情報をロードする
            m_Device = LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_GartaLia.CryptoKey)

            ' A Nothing device sets the result to False; any non-Nothing device counts as loaded
            ' whatever happens in the Try below.
            If Not m_Device Is Nothing Then
                '10進数チェック 0.5→0,500
                ChgDecimalpoint(m_Device)

                ' Exceptions from the extract sequence or the folder cleanup are swallowed.
                Try
                    ' エラーコードをクリアする、ローカル情報は100%正しいと仮定
                    m_LastError = 0

                    Dim PublicInterface As New CDetailInfoLoadSequence(m_LogFolderPath, m_DataFolderPath, m_GartaLia.CryptoKey, Not m_Reload, Not m_Reload, m_Reload)
                    PublicInterface.DeviceManagementInfo = m_DeviceManagementInfo
                    PublicInterface.Parent = m_Parent

                    PublicInterface.ExtractforLacal()


                    ' m_DataFolderPath is joined without a separator, so it must end with one.
                    ' Files with a .wsdl extension in any case are deleted unless the name starts
                    ' with Change, Create or Set, tested case-sensitively: GetUser.wsdl is
                    ' deleted, SetUser.WSDL stays.
                    Dim FilePaths() As String = Directory.GetFiles(m_DataFolderPath & "Define\GartaLia\WSDL")
                    For idx As Integer = 0 To FilePaths.Length - 1
                        If Path.GetExtension(FilePaths(idx)).ToUpper.Equals(".WSDL") _
                            AndAlso Not Path.GetFileNameWithoutExtension(FilePaths(idx)).StartsWith("Change") _
                            AndAlso Not Path.GetFileNameWithoutExtension(FilePaths(idx)).StartsWith("Create") _
                            AndAlso Not Path.GetFileNameWithoutExtension(FilePaths(idx)).StartsWith("Set") Then

                            File.Delete(FilePaths(idx))
                        End If
                    Next

                Catch ex As Exception

                End Try

                ' ロード処理戻り値
                m_LoadResult = True

                ' エラーコードをクリアする
                m_LastError = 0

            Else

                ' ロード処理戻り値
                m_LoadResult = False

            End If
        End Sub

        ''' <summary>
        ''' Returns the current info, which super-restore or a successful remote load may have
        ''' replaced since construction.
        ''' </summary>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property


#End Region

#Region "10進数チェック"
        ''' <summary>
        ''' Converts the program keys of DeviceData, DeviceDataB01 and DeviceDataB02; all three must
        ''' be non-Nothing, since this runs outside the loader's Try. Always returns True.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As CDevice) As Boolean

            ChgDecimalpoint(source.DeviceData.Address.ProgramKeyCollection)


            ChgDecimalpoint(source.DeviceDataB01.Address.ProgramKeyCollection)


            ChgDecimalpoint(source.DeviceDataB02.Address.ProgramKeyCollection)

            Return True
        End Function

        ''' <summary>
        ''' Per-key results are ignored, so one key failing does not stop the others.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As Device.Address.CProgramKeyCollection) As Boolean

            For i As Integer = 0 To source.Count - 1
                ChgDecimalpoint(source(i))
            Next

            Return True
        End Function
        ''' <summary>
        ''' Parses with French number formatting, where the comma is the decimal separator, and
        ''' rewrites the value in the current culture. Example: "0,5" parses to 0.5 and becomes
        ''' "0.5" under an en-US current culture. Text French formatting rejects is retried with
        ''' en-US; if both fail, or the text is Nothing or empty, it comes back unchanged.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As String) As String

            Dim dtmp As Double
            Dim resource As String = source
            If String.IsNullOrEmpty(resource) Then
                Return source
            End If
            Try
                dtmp = Convert.ToDouble(resource, System.Globalization.CultureInfo.GetCultureInfo("fr-FR"))
                resource = Convert.ToString(dtmp, System.Globalization.CultureInfo.CurrentCulture)


            Catch ex As Exception
                Try
                    'あとに英語環境のカルチャで小数部の有無
                    dtmp = Convert.ToDouble(resource, System.Globalization.CultureInfo.GetCultureInfo("en-US"))

                    resource = Convert.ToString(dtmp, System.Globalization.CultureInfo.CurrentCulture)

                Catch ex2 As Exception
                End Try
            End Try
            Return resource
        End Function

        ''' <summary>
        ''' The first exception returns False and leaves the remaining fields of that key
        ''' unconverted.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As Device.Address.CProgramKey) As Boolean
            Try
                With source.ScanConfiguration
                    With .OriginalSize
                        .Dimension.X = ChgDecimalpoint(.Dimension.X)
                        .Dimension.Y = ChgDecimalpoint(.Dimension.Y)
                    End With
                    With .OriginalErase
                        .Center = ChgDecimalpoint(.Center)
                        .Top = ChgDecimalpoint(.Top)
                        .Bottom = ChgDecimalpoint(.Bottom)
                        .Left = ChgDecimalpoint(.Left)
                        .Right = ChgDecimalpoint(.Right)
                    End With
                    With .Bind
                        .Value = ChgDecimalpoint(.Value)
                    End With
                End With

                With source.PrintConfiguration.TextPrintInfo

                    With .DateStamp.PositionAdjust

                        .Horizontal.Value = ChgDecimalpoint(.Horizontal.Value)
                        .Vertical.Value = ChgDecimalpoint(.Vertical.Value)

                    End With

                    With .PageStamp.PositionAdjust

                        .Horizontal.Value = ChgDecimalpoint(.Horizontal.Value)
                        .Vertical.Value = ChgDecimalpoint(.Vertical.Value)

                    End With

                    With .Stamp.PositionAdjust

                        .Horizontal.Value = ChgDecimalpoint(.Horizontal.Value)
                        .Vertical.Value = ChgDecimalpoint(.Vertical.Value)

                    End With
                End With
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
#End Region


    End Class
End Namespace
