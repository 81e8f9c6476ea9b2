' Writes edited device settings back, to the local file or to the device through CWriteController,
' chosen by IsLocalFileManagement. WriteDeviceSetting calls executeWrite and on success normalises
' DeviceDataB02, copies it into DeviceData and DeviceDataB01 and returns the device's Copy. Before
' a device write, preConvertData passes the SMB address data of added or changed entries through
' the setting classes' UpdateSmbData. Failure details are kept for callers in LastError,
' LastSdkError and LastOpenApiError.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Main

Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility.CCommon
Imports DRADEVIO.bt.psa.v4.SdkLibV42.PublicInterface
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.SdkLibV42.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CLocalFileConctol

Namespace MainControl
    ''' <summary>
    ''' MFP情報ライトコントロールクラス
    ''' </summary>
    Partial Public Class CMfpWriteControl

#Region " インスタンス変数定義 "
        ''' <summary>設定管理情報</summary>
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>機器設定情報</summary>
        Private m_Device As CDevice
        ''' <summary>ログフォルダパス</summary>
        Private m_LogFolderPath As String
        ''' <summary>データフォルダパス</summary>
        Private m_DataFolderPath As String

        ''' <summary>MFP情報ロード処理戻り値</summary>
        Private m_LoadResult As Boolean

        ''' <summary>SDK処理エラーコード</summary>
        Private m_LastSdkError As Integer
        ''' <summary>最後に発生したSDKエラーコードを取得する。</summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_LastSdkError
            End Get
        End Property

        ''' <summary>最後に発生したプラグインエラーコード</summary>
        Private m_LastError As ESDKLIBERROR
        ''' <summary>処理完了時のエラーコードを取得する。</summary>
        Public ReadOnly Property LastError() As ESDKLIBERROR
            Get
                Return m_LastError
            End Get
        End Property

        ''' <summary>最後に発生したプラグインエラーが'Other'の場合、このプロパティに内容が入る。</summary>
        Private m_LastOpenApiError As String
        ''' <summary>処理完了時にエラーが発生した場合、その原因が格納される。</summary>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                ' Filled from the controller only after a failed device write.
                Return m_LastOpenApiError
            End Get
        End Property

        ''' <summary>暗号キー</summary>
        Private m_CryptoKey As String

        ''' <summary>ユーザーBOXの自動作成フラグ</summary>
        Private m_CreateUserBoxAuto As Boolean

        ''' <summary>ユーザーBOX名をユーザー名に置換える機能付きフラグ</summary>
        Private m_BoxNameToUserName As Boolean

        ''' <summary>親画面</summary>
        Private m_Parent As FDeviceView
#End Region


#Region " コンストラクタ・デストラクタ "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Device As CDevice, _
                        ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                        ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean, ByVal _Parent As Form)

            ' 引数の保持
            m_LogFolderPath = _LogFolderPath
            ' _Parent is kept as an FDeviceView, so it must be one at run time. _CreateUserBoxAuto
            ' goes to both write paths, _BoxNameToUserName only to the device write.
            m_DataFolderPath = _DataFolderPath
            m_Device = _Device
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_CryptoKey = _CryptoKey
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            m_BoxNameToUserName = _BoxNameToUserName
            m_Parent = _Parent

        End Sub
#End Region

        ''' <summary>
        ''' bolResult receives the write outcome; on failure Nothing is returned and the error
        ''' properties describe why. On success the held device, reread from file or taken from the
        ''' controller, is normalised and its Copy returned.
        ''' </summary>
        Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As CDevice
            ' MFP情報ライト
            bolResult = executeWrite()

            If bolResult Then

                SettingDefaultCollection(m_Device.DeviceDataB02)
                AllValidator(m_Device.DeviceDataB02, m_Device)
                m_Device.DeviceData = m_Device.DeviceDataB02.Copy
                m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy

                Return m_Device.Copy
            Else
                Return Nothing
            End If
        End Function


#Region " ローカルファイルへの書き込み "

        ''' <summary>
        ''' ローカルファイルへの書き込み処理
        ''' </summary>
        ''' <summary>
        ''' Writes to the local file when the device is managed from one, else to the device.
        ''' </summary>
        Private Function executeWrite() As Boolean
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                writeMfpToFile()
                ' Local writes report no progress of their own, so the parent's OnNextProgress is
                ' subscribed and sent 100.
                AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
                RaiseEvent OnNextLocal(100)
            Else
                writeMfpInfo()
            End If
            Return m_LoadResult
        End Function

        Private Sub writeMfpToFile()
            ' m_LoadResult holds the file write result; the device is then reread from the file
            ' even when the write failed, so m_Device matches what the file now holds.
            m_LoadResult = WriteToLocalFile(m_Device, m_DeviceManagementInfo, m_DataFolderPath, m_CryptoKey, m_CreateUserBoxAuto)
            m_Device = LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_CryptoKey)
        End Sub
#End Region

#Region " ローカルファイルへの書き込み(OLD) "

        Private Sub writeMfpInfo()

            Dim writeController As CWriteController

            ' Only DeviceData is converted before the write, not DeviceDataB02.
            preConvertData(m_Device.DeviceData)

            ' There is no exception handling here, so anything thrown by the controller reaches
            ' WriteDeviceSetting's caller.
            writeController = New CWriteController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, m_Device, m_DeviceManagementInfo, m_CreateUserBoxAuto, m_BoxNameToUserName, m_Parent)
            writeController.Execute()

            ' ロード処理戻り値
            m_LoadResult = writeController.LoadResult
            ' A failed write keeps the previous device and management info and records SDK, plugin
            ' and OpenAPI errors.
            If m_LoadResult = True Then
                ' 機器管理情報
                m_Device = writeController.Device
                ' 設定管理情報
                m_DeviceManagementInfo = writeController.DeviceManagementInfo
            Else
                ' SDKエラーコード
                m_LastSdkError = writeController.LastSdkError

                ' エラーコード
                m_LastError = writeController.LastError

                ' Other検出時のエラーメッセージ
                m_LastOpenApiError = writeController.LastOpenApiError
            End If
        End Sub

        ''' <summary>
        ''' Address entries and program keys whose EditFlag is Appended or Modified have their send
        ''' address info passed to UpdateSmbData; unchanged entries are skipped. Authentication is
        ''' converted only when Modified, and the admin network settings only when the Admin
        ''' function is loaded.
        ''' </summary>
        Private Sub preConvertData(ByVal targetData As Device.CDeviceData)
            For index = 0 To targetData.Address.AbbrCollection.Count - 1
                'パス変換処理を行うか判定。
                'パスの変換監視
                Select Case targetData.Address.AbbrCollection(index).EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                        '追加・編集があった場合は変換処理を実行
                        '処理内容はメソッド内で完結させる
                        CAddressSetting.UpdateSmbData(targetData.Address.AbbrCollection(index).SendConfiguration.AddressInfo)

                End Select
            Next

            For index = 0 To targetData.Address.ProgramKeyCollection.Count - 1
                'パス変換処理を行うか判定。
                'パスの変換監視
                Select Case targetData.Address.ProgramKeyCollection(index).EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                        '追加・編集があった場合は変換処理を実行
                        '処理内容はメソッド内で完結させる
                        CAddressSetting.UpdateSmbData(targetData.Address.ProgramKeyCollection(index).SendConfiguration.AddressInfo)

                End Select
            Next

            '登録フォルダ選択情報
            '認証サーバ変更あり、なしでパスを変換するか判定
            Select Case targetData.Authentication.AuthSetting.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    CAuthSetting.UpdateSmbData(targetData.Authentication.AuthSetting)
            End Select

            '管理設定の、ビトリアの項目
            If m_DeviceManagementInfo.IsLoadFunction(EFunction.Admin) Then
                CAdmin.UpdateSmbData(targetData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
            End If
        End Sub

        ''' <summary>
        ''' Raised with 100 after a local write for the parent's progress display.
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
#End Region

    End Class


End Namespace
