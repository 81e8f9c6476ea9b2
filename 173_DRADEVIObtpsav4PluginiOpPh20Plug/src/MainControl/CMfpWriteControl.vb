' Writes edited device settings back, either to a local file or to the device through
' CWriteController, and returns the stored settings after the write. WriteDeviceSetting calls
' executeWrite, which picks the path. The device path first converts the SMB data of the edited
' entries. On success both paths leave m_Device holding the stored data, which is then normalized
' the same way as after a load. Failures from the device path are kept for the LastSdkError,
' LastError and LastOpenApiError properties.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV34.PublicInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV34.ComSequence


Namespace MainControl
Public Class CMfpWriteControl

#Region "新メンバ変数"
  Private m_DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
  Private m_Device As CDevice
  Private m_LogFolderPath As String
  Private m_DataFolderPath As String
  ''' <summary>
  ''' Holds the write result despite its name; executeWrite returns it.
  ''' </summary>
  Private m_LoadResult As Boolean
  Private m_LastSdkError As Integer
  Private m_LastError As CSdkSequence.ESDKLIBERROR
  Private m_LastOpenApiError As String
  Private m_CryptoKey As String
  Private m_CreateUserBoxAuto As Boolean
  Private m_Parent As FDeviceView
#End Region

#Region "旧メンバ変数"
  Private m_LogFile As String
#End Region

#Region "プロパティー"
  ''' <summary>
  ''' The three error properties are set only when a device write fails; a local-file write leaves
  ''' them unchanged.
  ''' </summary>
  Public ReadOnly Property LastSdkError() As Integer
    Get
      Return m_LastSdkError
    End Get
  End Property

  Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
    Get
      Return m_LastError
    End Get
  End Property

  Public ReadOnly Property LastOpenApiError() As String
    Get
      Return m_LastOpenApiError
    End Get
  End Property
#End Region

#Region "コンストラクタ"
  Public Sub New(ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                 ByVal _Device As CDevice, _
                 ByVal _LogFolderPath As String, _
                 ByVal _DataFolderPath As String, _
                 ByVal _CryptoKey As String, _
                 ByVal _CreateUserBoxAuto as boolean, _
                 ByVal _Parent As Form)
    m_LogFolderPath = _LogFolderPath
    m_DataFolderPath = _DataFolderPath
    m_Device = _Device
    m_DeviceManagementInfo = _DeviceManagementInfo
    m_CryptoKey = _CryptoKey
    m_CreateUserBoxAuto = _CreateUserBoxAuto
    m_Parent = CType(_Parent, FDeviceView)
  End Sub
#End Region

#Region "Call Write"
  ''' <summary>
  ''' bolResult receives the write result. On success, DeviceDataB02 gets defaults and validation,
  ''' DeviceData and DeviceDataB01 become copies of it, and the result of Copy is returned rather
  ''' than the held instance. On failure, Nothing is returned.
  ''' </summary>
  Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As CDevice
    bolResult = executeWrite()
    If bolResult Then
      '製品側に保存のB02をDevice.DeviceData、opPh20で設定変更された場合はB01

      'デフォルト値に置き換える
      CCommon.SettingDefaultCollection(m_Device.DeviceDataB02)
      CCommon.AllValidator(m_Device.DeviceDataB02, m_Device)

      m_Device.DeviceData = m_Device.DeviceDataB02.Copy
      m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy
      Return m_Device.Copy
    End If
    Return Nothing
  End Function

  ''' <summary>
  ''' Writes to the local file when the device is managed from one, else to the device.
  ''' </summary>
  Private Function executeWrite() As Boolean
    If m_DeviceManagementInfo.IsLocalFileManagement Then
      writeMfpToFile()
      ' The parent's progress handler is attached and sent 100 once the file has been written.
      AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
      RaiseEvent OnNextLocal(100)
    Else
      writeMfpInfo()
    End If
    Return m_LoadResult
  End Function

  Private Sub writeMfpToFile()
    m_LoadResult = CLocalFileConctol.WriteToLocalFile(m_Device, m_DeviceManagementInfo, m_DataFolderPath, m_CryptoKey, m_CreateUserBoxAuto)
    ' The device is re-read from the file after writing, so the steps that follow work on what was
    ' stored rather than on the in-memory edits.
    m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_CryptoKey)
  End Sub

  Private Sub writeMfpInfo()
    ' Only DeviceData, the edited set, is converted before the controller sends it.
    preConvertData(m_Device.DeviceData)

    Dim lc As New CWriteController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, m_Device, m_DeviceManagementInfo, m_CreateUserBoxAuto, m_Parent)
    lc.Execute()
    m_LoadResult = lc.LoadResult
    ' On success, the controller's device and info replace the held ones. On failure, all three
    ' error values are copied for the properties.
    If m_LoadResult Then
      m_Device = lc.Device
      m_DeviceManagementInfo = lc.DeviceManagementInfo
    Else
      m_LastSdkError = lc.LastSdkError
      m_LastError = lc.LastError
      m_LastOpenApiError = lc.LastOpenApiError

    End If
  End Sub

  Private Sub preConvertData(ByVal targetData As DataObjectV34.Device.CDeviceData)
    Dim tmp As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
    ' Only entries flagged Appended or Modified are converted, so an unchanged entry, for example,
    ' is skipped. Abbreviation and program-key entries both convert their send address info.
    For iCnt As Integer = 0 To targetData.Address.AbbrCollection.Count - 1
      tmp = targetData.Address.AbbrCollection(iCnt).EditFlag
      If tmp = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended OrElse tmp = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified Then
        CAddressSetting.UpdateSmbData(targetData.Address.AbbrCollection(iCnt).SendConfiguration.AddressInfo)
      End If
    Next
    For iCnt As Integer = 0 To targetData.Address.ProgramKeyCollection.Count - 1
      tmp = targetData.Address.ProgramKeyCollection(iCnt).EditFlag
      If tmp = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended OrElse tmp = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified Then
        CAddressSetting.UpdateSmbData(targetData.Address.ProgramKeyCollection(iCnt).SendConfiguration.AddressInfo)
      End If
    Next
    ' The auth setting is converted only when it is flagged Modified, not when it is Appended.
    If targetData.Authentication.AuthSetting.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified Then
      CAuthSetting.UpdateSmbData(targetData.Authentication.AuthSetting)
    End If

    ' The Windows network admin settings are converted only when the admin function is among the
    ' loaded functions.
    If m_DeviceManagementInfo.IsLoadFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AdminInfo) Then
      CAdmin.UpdateSmbData(targetData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
    End If
  End Sub

#End Region

#Region "旧プロパティー"
  ''' <summary>
  ''' Returns an empty string instead of Nothing while no log file name is set.
  ''' </summary>
  Public ReadOnly Property LogFile() As String
    Get
      If m_LogFile Is Nothing Then m_LogFile = ""
      Return m_LogFile
    End Get
  End Property
#End Region

#Region "ローカルに書き込む"
  Public Event OnNextLocal(ByVal sender As Double)
#End Region
End Class
End Namespace
