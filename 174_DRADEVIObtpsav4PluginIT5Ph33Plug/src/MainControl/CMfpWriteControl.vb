' Writes an edited device's settings either to a local data file or through the SDK write
' controller, depending on whether the device is under local file management. WriteDeviceSetting
' drives the flow: executeWrite picks writeMfpToFile or writeMfpInfo, and each of these sets
' m_LoadResult and may replace m_Device. On success, the working B02 data is defaulted, validated
' and copied into DeviceData and DeviceDataB01. Before an SDK write, preConvertData updates the
' SMB data of changed entries, and SDK failures leave their error details in the three Last*
' properties.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI

Namespace MainControl
    Partial Public Class CMfpWriteControl

        Private m_DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Private m_Device As CDevice
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        ''' <summary>
        ''' Holds the outcome of the most recent write; whichever write path ran sets it, and
        ''' executeWrite returns it.
        ''' </summary>
        Private m_LoadResult As Boolean
        ''' <summary>
        ''' These error fields are set only when an SDK write fails; a failed local-file write
        ''' leaves them as they were.
        ''' </summary>
        Private m_LastSdkError As Integer
        Private m_LastError As SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR
        Private m_LastOpenApiError As String
        Private m_CryptoKey As String
        Private m_CreateUserBoxAuto As Boolean
        Private m_BoxNameToUserName As Boolean
        Private m_Parent As GUI.Main.FDeviceView
        Public ReadOnly Property LastSdkError As Integer
            Get
                Return m_LastSdkError
            End Get
        End Property
        Public ReadOnly Property LastError As SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return m_LastError
            End Get
        End Property
        Public ReadOnly Property LastOpenApiError As String
            Get
                Return m_LastOpenApiError
            End Get
        End Property
        Sub New(_DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _Device As CDevice, _LogFolderPath As String, _DataFolderPath As String, _CryptoKey As String, _CreateUserBoxAuto As Boolean, _BoxNameToUserName As Boolean, _Parent As Form)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_Device = _Device
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_CryptoKey = _CryptoKey
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            m_BoxNameToUserName = _BoxNameToUserName
            ' CType throws InvalidCastException unless the form is an FDeviceView or Nothing; the
            ' view gets local progress and is passed to the SDK controller.
            m_Parent = CType(CObj(_Parent), GUI.Main.FDeviceView)
        End Sub

        ''' <summary>
        ''' Returns a copy of the written device, or Nothing when the write failed, and bolResult
        ''' carries the same outcome.
        ''' </summary>
        Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As CDevice
            bolResult = executeWrite()
            If bolResult Then
                With m_Device
                    Utility.CCommon.SettingDefaultCollection(.DeviceDataB02, .IsA4Device)
                    Utility.CCommon.AllValidator(.DeviceDataB02, m_Device)
                    ' DeviceData and DeviceDataB01 are both taken via Copy from the B02 data after
                    ' it has been defaulted and validated.
                    .DeviceData = .DeviceDataB02.Copy
                    .DeviceDataB01 = .DeviceDataB02.Copy
                    Return .Copy
                End With
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Writes to the device, or to its local file when the device is managed as one (the local
        ''' write reports its progress as done); True when the write succeeded.
        ''' </summary>
        Private Function executeWrite() As Boolean
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                writeMfpToFile()
                ' The parent view's OnNextProgress is attached so that the single 100 raised next
                ' reports the local write as complete.
                AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
                RaiseEvent OnNextLocal(100)
            Else
                writeMfpInfo()
            End If
            Return m_LoadResult
        End Function

        Private Sub writeMfpToFile()
            m_LoadResult = CLocalFileConctol.WriteToLocalFile(m_Device, m_DeviceManagementInfo, m_DataFolderPath, m_CryptoKey, m_CreateUserBoxAuto, m_BoxNameToUserName)
            ' The device is reloaded from the data folder whether or not WriteToLocalFile
            ' succeeded, so m_Device reflects what is on disk.
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_CryptoKey)
        End Sub

        Private Sub writeMfpInfo()
            ' SMB data is updated in the device data before the controller receives m_Device.
            preConvertData(m_Device.DeviceData)
            Dim objController As New SdkLibV67.PublicInterface.CWriteController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, m_Device, m_DeviceManagementInfo, m_CreateUserBoxAuto, m_BoxNameToUserName, m_Parent)
            objController.Execute()
            m_LoadResult = objController.LoadResult
            ' On failure, m_Device and m_DeviceManagementInfo keep their pre-write values and only
            ' the error details are copied out.
            If m_LoadResult Then
                m_Device = objController.Device
                m_DeviceManagementInfo = objController.DeviceManagementInfo
            Else
                m_LastSdkError = objController.LastSdkError
                m_LastError = objController.LastError
                m_LastOpenApiError = objController.LastOpenApiError
            End If
        End Sub

        ''' <summary>
        ''' Only address entries flagged Appended or Modified are updated. The authentication
        ''' setting counts only when Modified, and Windows network settings only when that function
        ''' was loaded for the device.
        ''' </summary>
        Private Sub preConvertData(targetData As Device.CDeviceData)
            Dim i As Integer
            '事前処理として宛先のフォーマットをチェック
            For i = 0 To targetData.Address.AbbrCollection.Count - 1
                Select Case targetData.Address.AbbrCollection(i).EditFlag
                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        Utility.CAddressSetting.UpdateSmbData(targetData.Address.AbbrCollection(i).SendConfiguration.AddressInfo)
                End Select
            Next
            For i = 0 To targetData.Address.ProgramKeyCollection.Count - 1
                Select Case targetData.Address.ProgramKeyCollection(i).EditFlag
                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        Utility.CAddressSetting.UpdateSmbData(targetData.Address.ProgramKeyCollection(i).SendConfiguration.AddressInfo)
                End Select
            Next
            '設定が取得されていなかったら
            If targetData.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.Modified Then
                Utility.CAuthSetting.UpdateSmbData(targetData.Authentication.AuthSetting)
            End If
            If m_DeviceManagementInfo.IsLoadFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.WindowsNetwork) Then
                Utility.CAdmin.UpdateSmbData(targetData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
            End If
        End Sub
        Private m_LogFile As String
        ReadOnly Property LogFile() As String
            Get
                ' Replaces Nothing with an empty string on first read, so this property never
                ' returns Nothing.
                If m_LogFile Is Nothing Then
                    m_LogFile = ""
                End If
                Return m_LogFile
            End Get
        End Property

        '次のステップに入る時のイベントを追加します。
        Public Event OnNextLocal(ByVal sender As Double)

    End Class
End Namespace
