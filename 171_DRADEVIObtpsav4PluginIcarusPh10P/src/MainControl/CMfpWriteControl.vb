' Writes a device's settings, either into a local data file or to the device through the SDK write
' controller, and then rebuilds the device's working data. WriteDeviceSetting calls executeWrite,
' which picks a path from IsLocalFileManagement. Both paths set m_LoadResult and may replace
' m_Device. The device path first converts SMB data in preConvertData. On failure it copies the
' controller's error codes into the Last* properties. On success, DeviceDataB02 gets defaults and
' is validated, and its copies become DeviceData and DeviceDataB01.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataConvertV65
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV65


Namespace MainControl
Partial Public Class CMfpWriteControl
    Private m_DeviceManagementInfo As CDeviceManagementInfo
    Private m_Device As CDevice
    Private m_LogFolderPath As String ' Folder chứa log 
    Private m_DataFolderPath As String 'Folder Data
    Private m_LoadResult As Boolean 'Kết quả resoul load thành công hay không 
    ''' <summary>
    ''' These three error fields are set only when the device path fails, so they keep their earlier
    ''' values after a later success. The local-file path never sets them.
    ''' </summary>
    Private m_LastSdkError As Integer
    Private m_LastError As SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR
    Private m_LastOpenApiError As String
    Private m_CryptoKey As String 'password file
    Private m_CreateUserBoxAuto As Boolean ' tạo  user vs space tự động
    Private m_BoxNameToUserName As Boolean
    Private m_Parent As GUI.Main.FDeviceView

    Public ReadOnly Property LastSdkError() As Integer
        Get
            Return Me.m_LastSdkError
        End Get
    End Property
    Public ReadOnly Property LastError() As SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR
        Get
            Return Me.m_LastError
        End Get
    End Property
    Public ReadOnly Property LastOpenApiError() As String
        Get
            Return Me.m_LastOpenApiError
        End Get
    End Property

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Device As CDevice, ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean, ByVal _Parent As Form)
        m_LogFolderPath = _LogFolderPath
        m_DataFolderPath = _DataFolderPath
        m_Device = _Device
        m_DeviceManagementInfo = _DeviceManagementInfo
        m_CryptoKey = _CryptoKey
        m_CreateUserBoxAuto = _CreateUserBoxAuto
        m_BoxNameToUserName = _BoxNameToUserName
        m_Parent = _Parent
    End Sub
    ''' <summary>
    ''' bolResult receives the write outcome. The caller gets Nothing on failure, or a copy of the
    ''' device, so later edits to the result do not reach m_Device.
    ''' </summary>
    Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As CDevice
        bolResult = executeWrite()
        If bolResult = True Then
            ' By this point m_Device may already be the instance reloaded from file or returned by
            ' the controller. Defaults are applied and validation runs before the copies are
            ' taken, so DeviceData and DeviceDataB01 both start from validated B02 data.
            CCommon.SettingDefaultCollection(m_Device.DeviceDataB02)
            CCommon.AllValidator(m_Device.DeviceDataB02, m_Device)
            m_Device.DeviceData = m_Device.DeviceDataB02.Copy
            m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy
            Return m_Device.Copy
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Writes to the device, or to its local file under local file management (which reports its
    ''' progress as done at once); True when the write went through.
    ''' </summary>
    Private Function executeWrite() As Boolean
        If m_DeviceManagementInfo.IsLocalFileManagement Then
            writeMfpToFile()
            ' The handler is attached just before the single event is raised, so the parent form's
            ' OnNextProgress receives the value 100.
            AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
            RaiseEvent OnNextLocal(100)
        Else
            writeMfpInfo()
        End If
        Return m_LoadResult
    End Function

    Private Sub writeMfpToFile()
        ' m_Device is reloaded from the data folder whatever the write result, so it reflects the
        ' file contents rather than the in-memory edits.
        m_LoadResult = CLocalFileConctol.WriteToLocalFile(m_Device, m_DeviceManagementInfo, m_DataFolderPath, m_CryptoKey, m_CreateUserBoxAuto, m_BoxNameToUserName)
        'load deviceData from local file
        m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_CryptoKey)
    End Sub


    Private Sub writeMfpInfo()
        ' SMB data is converted in place on m_Device.DeviceData before the controller is built
        ' with m_Device, so the controller sends the converted values.
        preConvertData(m_Device.DeviceData)

        Dim _WriteController As SdkLibV65.PublicInterface.CWriteController = New SdkLibV65.PublicInterface.CWriteController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, m_Device, m_DeviceManagementInfo, m_CreateUserBoxAuto, m_BoxNameToUserName, m_Parent)
        _WriteController.Execute()

        ' On failure, m_Device and m_DeviceManagementInfo keep their pre-write state, and only the
        ' error details are taken from the controller.
        m_LoadResult = _WriteController.LoadResult
        If m_LoadResult = True Then
            m_Device = _WriteController.Device
            m_DeviceManagementInfo = _WriteController.DeviceManagementInfo
        Else
            m_LastSdkError = _WriteController.LastSdkError
            m_LastError = _WriteController.LastError
            m_LastOpenApiError = _WriteController.LastOpenApiError
        End If
    End Sub

    Private Sub preConvertData(ByVal targetData As DataObjectV65.Device.CDeviceData)
        ' An empty collection skips the loop. Only Appended and Modified entries are updated, and
        ' entries with any other flag are left as they are.
        For index As Integer = 0 To targetData.Address.AbbrCollection.Count - 1
            Select Case targetData.Address.AbbrCollection(index).EditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                    CAddressSetting.UpdateSmbData(targetData.Address.AbbrCollection(index).SendConfiguration.AddressInfo)
            End Select
        Next

        For index As Integer = 0 To targetData.Address.ProgramKeyCollection.Count - 1
            Select Case targetData.Address.ProgramKeyCollection(index).EditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                    CAddressSetting.UpdateSmbData(targetData.Address.ProgramKeyCollection(index).SendConfiguration.AddressInfo)
            End Select
        Next

        ' Authentication data is updated only when its flag is Modified.
        If (targetData.Authentication.AuthSetting.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified) Then
            CAuthSetting.UpdateSmbData(targetData.Authentication.AuthSetting)
        End If

        ' The Windows network SMB data is converted only when the management info reports the
        ' admin function as loaded.
        If (Me.m_DeviceManagementInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AdminFunction)) Then
            CAdmin.UpdateSmbData(targetData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
        End If
    End Sub
    Private m_LogFile As String
    Public ReadOnly Property LogFile() As String
        Get
            ' A Nothing value is turned into an empty string, so callers never receive Nothing
            ' from this property.
            If m_LogFile Is Nothing Then
                m_LogFile = ""
            End If
            Return m_LogFile
        End Get
    End Property

    ''' <summary>
    ''' The argument carries a progress value, and the shown code raises it only once, with 100,
    ''' after a local-file write.
    ''' </summary>
    Public Event OnNextLocal(ByVal sender As Double)
End Class
End Namespace
