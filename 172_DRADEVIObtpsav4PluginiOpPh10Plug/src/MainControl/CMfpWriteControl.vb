' Writes edited device settings back, either to the encrypted local data file or to the device
' through CWriteController, and returns the resulting device. WriteDeviceSetting calls
' executeWrite, which sets m_LoadResult and, for device writes, the error fields. On success it
' fills in defaults, validates, and aligns the data copies before returning a copy. Before a
' device write, preConvertData updates SMB-related data on entries flagged as appended or
' modified.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DeviceEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.SdkLibV40.PublicInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV40.ComSequence

Namespace MainControl
Partial Public Class CMfpWriteControl

#Region "Field"
    '管理情報
    Private m_DeviceManagementInfo As CDeviceManagementInfo
    '機器情報
    Private m_Device As CDevice
    ''ログファイル格納フォルダ
    Private m_LogFolderPath As String
    '機器データ格納フォルダ
    Private m_DataFolderPath As String
    'Load結果
    Private m_LoadResult As Boolean
    'SDKエラー
    Private m_LastSdkError As Integer
    ''' <summary>
    ''' Copied from the write controller only when a device write fails; otherwise it keeps its
    ''' previous value. m_LastOpenApiError follows the same rule.
    ''' </summary>
    Private m_LastError As CSdkSequence.ESDKLIBERROR
    Private m_LastOpenApiError As String
    Private m_CryptoKey As String
    ''' <summary>
    ''' Passed unchanged to both the local file writer and CWriteController.
    ''' </summary>
    Private m_CreateUserBoxAuto As Boolean
    Private m_Parent As GUI.Main.FDeviceView
    Private m_LogFile As String
#End Region

#Region "プロパティ"
    'SDKエラー
    Public ReadOnly Property LastSdkError As Integer
        Get
            Return m_LastSdkError
        End Get
    End Property

    Public ReadOnly Property LastError As CSdkSequence.ESDKLIBERROR
        Get
            Return m_LastError
        End Get
    End Property

    Public ReadOnly Property LastOpenApiError As String
        Get
            Return m_LastOpenApiError
        End Get
    End Property
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Only stores its arguments; nothing is written until WriteDeviceSetting is called.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Device As CDevice, _
                   ByVal _LogFolderPath As String, _
                   ByVal _DataFolderPath As String, _
                   ByVal _CryptoKey As String, _
                   ByVal _CreateUserBoxAuto As Boolean, _
                   ByVal _Parent As System.Windows.Forms.Form)
        m_LogFolderPath = _LogFolderPath
        m_DataFolderPath = _DataFolderPath
        m_Device = _Device
        m_DeviceManagementInfo = _DeviceManagementInfo
        m_CryptoKey = _CryptoKey
        m_CreateUserBoxAuto = _CreateUserBoxAuto
        m_Parent = _Parent
    End Sub
#End Region


#Region "WriteDeviceSetting"
    ''' <summary>Write機器設定</summary>
    ''' <returns>CDevice</returns>
    Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As CDevice
        ' bolResult always receives the write result, and the function returns Nothing whenever
        ' that result is False.
        bolResult = executeWrite()

        If bolResult Then
            'デフォルト登録
            With m_Device
                ' Defaults are filled into DeviceDataB02 before validation. DeviceData and
                ' DeviceDataB01 are then rebuilt as copies of it, so all three match after a
                ' successful write.
                CCommon.SettingDefaultCollection(.DeviceDataB02)
                '正規かチェック
                CCommon.AllValidator(.DeviceDataB02, m_Device)
            End With
            'CDevice.DeviceDataを更新
            m_Device.DeviceData = m_Device.DeviceDataB02.Copy
            m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy

            ' On success the caller gets m_Device.Copy() rather than the object this instance
            ' holds.
            Return m_Device.Copy()
        End If

        Return Nothing
    End Function

#End Region

#Region "Write実行"
    ''' <summary>
    ''' Writes to the local file when the device is managed from one, else to the device.
    ''' </summary>
    Private Function executeWrite() As Boolean
        ' As in the load control, a local file write reports progress straight to 100, and a
        ' handler is attached on each call.
        If m_DeviceManagementInfo.IsLocalFileManagement Then
            writeMfpToFile()
            AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
            RaiseEvent OnNextLocal(100)
        Else
            writeMfpInfo()
        End If
        Return m_LoadResult
    End Function

    Private Sub writeMfpToFile()
        ' The device is re-read from the file after writing, whatever the write result, so
        ' m_Device holds what the file now contains rather than the edited object.
        m_LoadResult = CLocalFileConctol.WriteToLocalFile(m_Device, m_DeviceManagementInfo, m_DataFolderPath, m_CryptoKey, m_CreateUserBoxAuto)
        m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_CryptoKey)
    End Sub

    Private Sub writeMfpInfo()

        ' SMB data is prepared only on the device path and only in DeviceData, before the
        ' controller receives m_Device.
        preConvertData(m_Device.DeviceData)

        Dim cWriteController As New CWriteController(
                                    m_LogFolderPath,
                                    m_DataFolderPath,
                                    m_CryptoKey,
                                    m_Device,
                                    m_DeviceManagementInfo,
                                    m_CreateUserBoxAuto,
                                    m_Parent)
        cWriteController.Execute()
        m_LoadResult = cWriteController.LoadResult
        ' On success the controller's device and management info replace the local ones; on
        ' failure m_Device stays the edited object.
        If m_LoadResult Then
            m_Device = cWriteController.Device
            m_DeviceManagementInfo = cWriteController.DeviceManagementInfo
        Else
            '書き込みエラーの場合
            m_LastSdkError = cWriteController.LastSdkError
            m_LastError = cWriteController.LastError
            m_LastOpenApiError = cWriteController.LastOpenApiError
        End If

    End Sub

    ''' <summary>
    ''' Abbreviations and program keys are updated only when flagged Appended or Modified; entries
    ''' with any other flag are skipped.
    ''' </summary>
    Private Sub preConvertData(ByVal targetData As CDeviceData)

        Dim iEdit As DeviceEnumDefine.EEditFlag

        For i As Int32 = 0 To targetData.Address.AbbrCollection.Count - 1
            iEdit = targetData.Address.AbbrCollection.Item(i).EditFlag
            If iEdit = DeviceEnumDefine.EEditFlag.Appended OrElse iEdit = DeviceEnumDefine.EEditFlag.Modified Then
                CAddressSetting.UpdateSmbData(targetData.Address.AbbrCollection.Item(i).SendConfiguration.AddressInfo)
            End If
        Next

        For i As Int32 = 0 To targetData.Address.ProgramKeyCollection.Count - 1
            iEdit = targetData.Address.ProgramKeyCollection.Item(i).EditFlag
            If iEdit = DeviceEnumDefine.EEditFlag.Appended OrElse iEdit = DeviceEnumDefine.EEditFlag.Modified Then
                CAddressSetting.UpdateSmbData(targetData.Address.ProgramKeyCollection.Item(i).SendConfiguration.AddressInfo)
            End If
        Next

        ' The auth setting is updated only when its flag is Modified.
        If targetData.Authentication.AuthSetting.EditFlag = DeviceEnumDefine.EEditFlag.Modified Then
            CAuthSetting.UpdateSmbData(targetData.Authentication.AuthSetting)
        End If

        ' The Windows network SMB data is updated only when AdminSetting is among the loaded
        ' functions.
        If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AdminSetting) Then
            CAdmin.UpdateSmbData(targetData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
        End If

    End Sub

#End Region

#Region "ログ・イベント"
    Public ReadOnly Property LogFile As String
        Get
            ' Returns an empty string instead of Nothing.
            If m_LogFile Is Nothing Then
                m_LogFile = ""
            End If
            Return m_LogFile
        End Get
    End Property

    Public Event OnNextLocal(ByVal sender As Double)
#End Region

End Class
End Namespace
