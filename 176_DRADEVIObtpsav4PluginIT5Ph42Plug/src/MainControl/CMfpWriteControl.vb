' Pushes the edited settings of one device either into the local data files or onto the device
' through the SDK write sequence, then refreshes the in-memory device for the caller.
' WriteDeviceSetting is the entry point. executeWrite chooses the path from IsLocalFileManagement,
' and each path leaves its outcome in m_LoadResult and may replace m_Device. The B02 snapshots are
' promoted to the working and B01 data only after a successful write. Progress goes to the parent
' view's handlers, and after an SDK failure the error values and log file name are kept for the
' caller to read through the properties.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.SdkLibV613

Namespace MainControl
    ''' <summary>
    ''' Holds the inputs of one write from construction. m_Device and m_DeviceManagementInfo may be
    ''' replaced during the write, so callers should use the returned device rather than the one
    ''' they passed in.
    ''' </summary>
    Public Class CMfpWriteControl

#Region "パラメータ"
        Private m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo

        ''' <summary>デバイス情報</summary>
        Private m_Device As CDevice
        ''' <summary>ログのフォルダパス</summary>
        Private m_LogFolderPath As String

        ''' <summary>データのフォルダパス</summary>
        Private m_DataFolderPath As String

        ''' <summary>実行結果</summary>
        Private m_LoadResult As Boolean
        ''' <summary>最後に発生したSdkError番号</summary>
        Private m_LastSdkError As Integer
        ''' <summary>最後に発生したError番号</summary>
        Private m_LastError As SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR
        ''' <summary>最後に発生したSdk内部エラー番号</summary>
        Private m_LastOpenApiError As String

        ''' <summary>暗号化キー</summary>
        Private m_CryptoKey As String
        ''' <summary>新規ユーザボックスを自動で生成するかどうか</summary>
        Private m_CreateUserBoxAuto As Boolean
        ''' <summary>ボックス名をユーザー名に適応かどうか</summary>
        Private m_BoxNameToUserName As Boolean

        ''' <summary>
        ''' The constructor stores its Form argument here, and the progress handlers wired in
        ''' executeWrite and writeMfpInfoV4 are taken from this view.
        ''' </summary>
        Private m_Parent As GUI.Main.FDeviceView

#End Region
#Region "プロパティ"
        ''' <summary>
        ''' 最後に発生したSdkError番号を取得します
        ''' </summary>
        Public ReadOnly Property LastSdkError As Integer
            Get
                ' This value and the other two error values are set only when the SDK write path
                ' fails. A successful write or a local-file write leaves the previous value, which
                ' is 0 for a new instance.
                Return m_LastSdkError
            End Get
        End Property

        ''' <summary>
        ''' 最後に発生したError番号を取得します
        ''' </summary>
        Public ReadOnly Property LastError As SdkLibV613.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return m_LastError
            End Get
        End Property

        ''' <summary>
        ''' 最後に発生したSDK内部詳細エラーを取得します
        ''' </summary>
        Public ReadOnly Property LastOpenApiError As String
            Get
                Return m_LastOpenApiError
            End Get
        End Property
#End Region
#Region "コンストラクタ"
        ''' <summary>
        ''' Only stores the arguments. Nothing is contacted and nothing is checked until
        ''' WriteDeviceSetting runs.
        ''' </summary>
        Public Sub New(
                            _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo,
                            _Device As CDevice,
                            _LogFolderPath As String,
                            _DataFolderPath As String,
                            _CryptoKey As String,
                            _CreateUserBoxAuto As Boolean,
                            _BoxNameToUserName As Boolean,
                            _Parent As Form
                    )
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_Device = _Device
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_CryptoKey = _CryptoKey
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            m_BoxNameToUserName = _BoxNameToUserName
            m_Parent = _Parent

        End Sub
#End Region

#Region "デバイスへ設定を書込"
        ''' <summary>
        ''' デバイスへ設定を書込
        ''' </summary>
        ''' <param name="bolResult"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As CDevice
            ' bolResult reports the outcome through ByRef while the return value carries the
            ' device, so a failed write gives False and Nothing.
            bolResult = executeWrite()

            If bolResult Then
                '取得した時と同じく選定するデータは1代替である
                'コレクション値の設定
                Utility.CCommon.SettingDefaultCollection(m_Device, m_Device.IsA4Device)

                'バリデータ処理
                With m_Device
                    ' Validation runs on the B02 data before the copies below, so the promoted
                    ' data is the validated data.
                    Utility.CCommon.AllValidator(.DeviceDataB02, m_Device)
                End With
                '書込成功の場合、取得時と同じB02のデータに設定
                m_Device.DeviceData = m_Device.DeviceDataB02.Copy
                m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy

                'b02VLAN
                m_Device.DeviceDataVLAN = m_Device.DeviceDataB02VLAN.Copy
                ' The VLAN data gets the same promotion from B02VLAN, keeping the VLAN sets in
                ' step with the main sets.
                m_Device.DeviceDataB01VLAN = m_Device.DeviceDataB02VLAN.Copy

                Return m_Device.Copy
            End If

            ' On failure no promotion is done, so the device data stays as it was. For an SDK
            ' failure, the details can be read from LastError, LastSdkError, LastOpenApiError and
            ' LogFile.
            Return Nothing
        End Function
#End Region

#Region "書込を実行"
        ''' <summary>
        ''' 書込を実行
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function executeWrite() As Boolean
            ' The local path never contacts the device and reports a single progress value of 100
            ' when the file work is done. The SDK path reports progress through the sequence's own
            ' events instead.
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                writeMfpToFile()
                ' Routes OnNextLocal to the parent view's progress handler before raising it, so
                ' the value 100 reaches the view.
                AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
                RaiseEvent OnNextLocal(100)
            Else
                writeMfpInfoV4()
            End If

            ' m_LoadResult was set by whichever write path ran just above.
            Return m_LoadResult
        End Function

        ''' <summary>
        ''' ローカルファイル管理の場合、ファイルに書込
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub writeMfpToFile()
            ' Writes with the current settings and options, then reloads m_Device from the data
            ' folder whatever the write result was, so m_Device reflects what is on disk
            ' afterwards.
            m_LoadResult = CLocalFileConctol.WriteToLocalFile(m_Device, m_DeviceManagementInfo, m_DataFolderPath, m_CryptoKey, m_CreateUserBoxAuto, m_BoxNameToUserName)
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_CryptoKey)
        End Sub

        ''' <summary>
        ''' デバイスに設定を書込
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub writeMfpInfo()
            preConvertData(m_Device)

            Dim cWriteController As SdkLibV613.PublicInterface.CWriteController

            cWriteController = New SdkLibV613.PublicInterface.CWriteController(
                                                                             m_LogFolderPath,
                                                                             m_DataFolderPath,
                                                                             m_CryptoKey,
                                                                             m_Device,
                                                                             m_DeviceManagementInfo,
                                                                             m_CreateUserBoxAuto,
                                                                             m_BoxNameToUserName, m_Parent)
            '書込を実行
            cWriteController.Execute()

            m_LoadResult = cWriteController.LoadResult
            If m_LoadResult = True Then
                m_Device = cWriteController.Device
                m_DeviceManagementInfo = cWriteController.DeviceManagementInfo
            Else
                m_LastSdkError = cWriteController.LastSdkError
                m_LastError = cWriteController.LastError
                m_LastOpenApiError = cWriteController.LastOpenApiError
            End If
        End Sub

        ''' <summary>
        ''' 書込前のデータ変換
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub preConvertData(ByVal target As CDevice)

            ' Converts SMB-related data before sending. Only address entries flagged Add or Modify
            ' are converted, and entries with any other flag pass through unchanged.
            With target.DeviceData

                For i = 0 To .Address.AbbrCollection.Count - 1
                    Select Case .Address.AbbrCollection(i).EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modify
                            Utility.CAddressSetting.UpdateSmbData(.Address.AbbrCollection(i).SendConfiguration.AddressInfo)
                        Case Else
                    End Select
                Next

                For i = 0 To .Address.ProgramKeyCollection.Count - 1
                    Select Case .Address.ProgramKeyCollection(i).EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modify
                            Utility.CAddressSetting.UpdateSmbData(.Address.ProgramKeyCollection(i).SendConfiguration.AddressInfo)
                        Case Else
                    End Select
                Next

                '認証設定
                If .Authentication.AuthSetting.EditFlag = 0 Then
                    ' The authentication setting is converted only when its EditFlag equals 0, a
                    ' different test from the Add and Modify check used for the address entries.
                    Utility.CAuthSetting.UpdateSmbData(.Authentication.AuthSetting)
                End If

                'ホスト名変換
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Network_WindowsNetwork) Then
                    ' The Windows network data is converted only when the management info has that
                    ' function loaded. This happens only for the main data set, and the VLAN set
                    ' below has no such step.
                    Utility.CAdmin.UpdateSmbData(.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
                End If
            End With

            ' Repeats the address and authentication conversion for the VLAN data set, so both
            ' sets are sent in the same converted form.
            With target.DeviceDataVLAN
                For i = 0 To .Address.AbbrCollection.Count - 1
                    Select Case .Address.AbbrCollection(i).EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modify
                            Utility.CAddressSetting.UpdateSmbData(.Address.AbbrCollection(i).SendConfiguration.AddressInfo)
                        Case Else
                    End Select
                Next

                For i = 0 To .Address.ProgramKeyCollection.Count - 1
                    Select Case .Address.ProgramKeyCollection(i).EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modify
                            Utility.CAddressSetting.UpdateSmbData(.Address.ProgramKeyCollection(i).SendConfiguration.AddressInfo)
                        Case Else
                    End Select
                Next

                '認証設定
                If .Authentication.AuthSetting.EditFlag = 0 Then
                    Utility.CAuthSetting.UpdateSmbData(.Authentication.AuthSetting)
                End If
            End With
        End Sub

        ''' <summary>
        ''' デバイスに設定を書込
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub writeMfpInfoV4()
            ' preConvertData changes m_Device in place before the sequence is built from it.
            preConvertData(m_Device)
            Dim cWriteSequence As SdkLibV613.ComSequence.CDetailInfoWriteSequence =
                    New SdkLibV613.ComSequence.CDetailInfoWriteSequence(
                                                       m_Device,
                                                       m_LogFolderPath,
                                                       m_DataFolderPath,
                                                       m_CryptoKey,
                                                       m_CreateUserBoxAuto,
                                                       m_BoxNameToUserName)

            ' The management info and the parent are given as properties after construction, so
            ' they must be set before Execute.
            cWriteSequence.DeviceManagementInfo = m_DeviceManagementInfo
            cWriteSequence.Parent = m_Parent

            ' Progress, pause and next-device events from the sequence go straight to the parent
            ' view while Execute runs.
            AddHandler cWriteSequence.NextProgress, AddressOf m_Parent.OnNextProgress
            AddHandler cWriteSequence.PauseProgress, AddressOf m_Parent.OnPauseProgress
            AddHandler cWriteSequence.NextDevice, AddressOf m_Parent.OnNextDevice

            '書込を実行
            cWriteSequence.Execute()

            '書込に結果
            m_LoadResult = cWriteSequence.ExecuteResult

            ' On success, the sequence's device and management info replace the local ones, so
            ' WriteDeviceSetting promotes the data the sequence returned.
            If m_LoadResult = True Then
                m_Device = cWriteSequence.Device
                m_DeviceManagementInfo = cWriteSequence.DeviceManagementInfo
            Else
                ' On failure, the log file name and the three error values are copied for the
                ' caller. The success branch leaves all of them untouched.
                m_LogFile = cWriteSequence.LogFileName
                m_LastSdkError = cWriteSequence.LastSdkError
                m_LastError = cWriteSequence.LastError
                m_LastOpenApiError = cWriteSequence.LastOpenAPIErrorDetail
            End If
        End Sub
#End Region
#Region "ログファイル"
        ''' <summary>
        ''' Assigned only by a failed SDK write in writeMfpInfoV4.
        ''' </summary>
        Private m_LogFile As String

        Public ReadOnly Property LogFile() As String
            Get
                ' Turns Nothing into an empty string on read and stores it, so callers get ""
                ' rather than Nothing when no failure log exists.
                If m_LogFile Is Nothing Then
                    m_LogFile = ""
                End If
                Return m_LogFile
            End Get
        End Property
#End Region
#Region "イベントデリゲーター"

        ''' <summary>
        ''' Raised only by executeWrite on the local path, with 100 as its value. The parameter is
        ''' named sender but carries the progress number.
        ''' </summary>
        Public Event OnNextLocal(sender As Double)

#End Region
    End Class
End Namespace
