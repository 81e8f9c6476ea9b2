' Writes an edited device's settings either to a local data file or to the device itself, then
' hands back a refreshed copy of the device. WriteDeviceSetting calls executeWrite, which picks
' the path from IsLocalFileManagement. The local path writes and then reloads the file. The device
' path first rewrites SMB paths in edited entries through preConvertData, then runs
' CDetailInfoWriteSequence with its progress events routed to the parent view. Both paths set
' m_LoadResult and may replace m_Device, and on failure the sequence's error details and log file
' name are kept for the read-only properties.
Imports System.Data.SqlClient
Imports System.Xml.XPath

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV71
Imports DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV71.PublicInterface
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI

Namespace MainControl
    ''' <summary>
    ''' Built for one write job with the device, its management info, folders and options, and then
    ''' driven only through WriteDeviceSetting.
    ''' </summary>
    Public Class CMfpWriteControl
        ''0:装置情報
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        ''1:装置
        Private m_Device As CDevice
        '' 2:log用フォルダ名
        Private m_LogFolderPath As String
        '' 3:データファイル用フォルダ名
        Private m_DataFolderPath As String
        ''' <summary>
        ''' Result of the last write path, returned by executeWrite; it stays False until a path
        ''' assigns it.
        ''' </summary>
        Private m_LoadResult As Boolean
        ''' <summary>
        ''' These three error fields are filled only when a device write fails; otherwise they keep
        ''' their default values.
        ''' </summary>
        Private m_LastSdkError As Integer
        Private m_LastError As CSdkSequence.ESDKLIBERROR
        Private m_LastOpenApiError As String

        ''' <summary>
        ''' These three options are not used here, only passed on unchanged to the file writer or
        ''' the write sequence.
        ''' </summary>
        Private m_CryptoKey As String
        Private m_CreateUserBoxAuto As Boolean
        Private m_BoxNameToUserName As Boolean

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

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _Device As CDevice, _
                       ByVal _LogFolderPath As String, _
                       ByVal _DataFolderPath As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _CreateUserBoxAuto As Boolean, _
                       ByVal _BoxNameToUserName As Boolean, _
                       ByVal _Parent As System.Windows.Forms.Form)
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
        ''' On failure, bolResult is False and Nothing is returned. On success, defaults are filled
        ''' in, the B02 data is validated, and then B02 and B02VLAN are copied into the other data
        ''' slots so that every slot matches the written state. The caller gets the result of
        ''' m_Device.Copy, not m_Device itself.
        ''' </summary>
        Public Function WriteDeviceSetting(ByRef bolResult As Boolean) As CDevice
            bolResult = executeWrite()
            If bolResult = True Then
                CCommon.SettingDefaultCollection(m_Device, m_Device.IsA4Device())
                With m_Device
                    ' Validation runs before the copies below, so those copies carry the validated
                    ' values.
                    CCommon.AllValidator(.DeviceDataB02, m_Device)
                End With
                m_Device.DeviceData = m_Device.DeviceDataB02.Copy
                m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy()

                m_Device.DeviceDataVLAN = m_Device.DeviceDataB02VLAN.Copy()
                m_Device.DeviceDataB01VLAN = m_Device.DeviceDataB02VLAN.Copy()
                Return m_Device.Copy
            Else
                Return Nothing
            End If

        End Function

        Private Function executeWrite() As Boolean

            'ﾛｰｶﾙファイルへの書込み
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                writeMfpToFile()
                ' The handler is attached just before raising, so the parent sees a single
                ' progress value of 100; the file write reports no intermediate steps.
                AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
                RaiseEvent OnNextLocal(100)
            Else
                writeMfpInfoV4()
            End If
            ' Holds whatever the chosen path stored, so a failed file write and a failed device
            ' write both end up as False here.
            Return m_LoadResult
        End Function

        Private Sub writeMfpToFile()
            ' The data folder is reloaded whatever the write returned, so m_Device always reflects
            ' the file's contents afterwards.
            m_LoadResult = CLocalFileConctol.WriteToLocalFile(m_Device, m_DeviceManagementInfo, m_DataFolderPath, m_CryptoKey, m_CreateUserBoxAuto, m_BoxNameToUserName)
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_CryptoKey)
        End Sub

        ''' <summary>
        ''' Device write through CWriteController. It follows the same convert, run, take-result
        ''' pattern as writeMfpInfoV4, but records no log file name.
        ''' </summary>
        Private Sub writeMfpInfo()

            'Hit転送用SMBﾊﾟｽの事前変換
            preConvertData(m_Device)
            Dim worker As CWriteController = New CWriteController(m_LogFolderPath, m_DataFolderPath, m_CryptoKey, m_Device, m_DeviceManagementInfo, m_CreateUserBoxAuto, m_BoxNameToUserName, m_Parent)
            worker.Execute()
            m_LoadResult = worker.LoadResult
            If m_LoadResult Then
                m_Device = worker.Device
                m_DeviceManagementInfo = worker.DeviceManagementInfo
            Else
                m_LastSdkError = worker.LastSdkError
                m_LastError = worker.LastError
                m_LastOpenApiError = worker.LastOpenApiError
            End If
        End Sub

        'DBディレクトリ変換
        Private Sub preConvertData(ByVal target As CDevice)
            ' Normal and VLAN data each get the same pass. Address entries and program keys are
            ' converted when Appended or Modified, authentication only when Modified, and
            ' administrator network settings only for normal data.
            Dim deviceData As CDeviceData = target.DeviceData
            'SMB
            'アドレス帳個別情報
            Dim addressCount As Integer = deviceData.Address.AbbrCollection.Count - 1
            ' The upper bound is Count - 1, so an empty collection gives -1 and the loop body
            ' never runs; a Count of 3 visits indices 0 to 2.
            For addressIndex As Integer = 0 To addressCount
                Dim addressEditFlg As CEnumDefine.EEditFlag = deviceData.Address.AbbrCollection(addressIndex).EditFlag
                If addressEditFlg = CEnumDefine.EEditFlag.Appended OrElse addressEditFlg = CEnumDefine.EEditFlag.Modified Then
                    CAddressSetting.UpdateSmbData(deviceData.Address.AbbrCollection(addressIndex).SendConfiguration.AddressInfo)
                End If
            Next
            'アドレス帳プログラムキー個別情報
            Dim programKeyCount As Integer = deviceData.Address.ProgramKeyCollection.Count - 1
            For programKeyIndex As Integer = 0 To programKeyCount
                Dim programKeyEditFlg As CEnumDefine.EEditFlag = deviceData.Address.ProgramKeyCollection(programKeyIndex).EditFlag
                If programKeyEditFlg = CEnumDefine.EEditFlag.Appended OrElse programKeyEditFlg = CEnumDefine.EEditFlag.Modified Then
                    CAddressSetting.UpdateSmbData(deviceData.Address.ProgramKeyCollection(programKeyIndex).SendConfiguration.AddressInfo)
                End If
            Next
            '認証情報
            If deviceData.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.Modified Then
                CAuthSetting.UpdateSmbData(deviceData.Authentication.AuthSetting)
            End If
            '管理者設定
            If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADMIN) Then
                CAdmin.UpdateSmbData(deviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)
            End If
            ' Only the local reference is cleared; target.DeviceData itself is untouched.
            deviceData = Nothing

            'VLAN
            Dim deviceDataVLAN As CDeviceData = target.DeviceDataVLAN
            ' Repeats the address, program key and authentication walk on the VLAN data.
            Dim addressCountVLAN As Integer = deviceDataVLAN.Address.AbbrCollection.Count - 1
            For addressIndexVLAN As Integer = 0 To addressCountVLAN
                Dim addressEditFlgVLAN As CEnumDefine.EEditFlag = deviceDataVLAN.Address.AbbrCollection(addressIndexVLAN).EditFlag
                If addressEditFlgVLAN = CEnumDefine.EEditFlag.Appended OrElse addressEditFlgVLAN = CEnumDefine.EEditFlag.Modified Then
                    CAddressSetting.UpdateSmbData(deviceDataVLAN.Address.AbbrCollection(addressIndexVLAN).SendConfiguration.AddressInfo)
                End If
            Next
            'アドレス帳プログラムキー個別情報
            Dim programKeyCountVLAN As Integer = deviceDataVLAN.Address.ProgramKeyCollection.Count - 1
            For programKeyIndexVLAN As Integer = 0 To programKeyCountVLAN
                Dim programKeyEditFlgVLAN As CEnumDefine.EEditFlag = deviceDataVLAN.Address.ProgramKeyCollection(programKeyIndexVLAN).EditFlag
                If programKeyEditFlgVLAN = CEnumDefine.EEditFlag.Appended OrElse programKeyEditFlgVLAN = CEnumDefine.EEditFlag.Modified Then
                    CAddressSetting.UpdateSmbData(deviceDataVLAN.Address.ProgramKeyCollection(programKeyIndexVLAN).SendConfiguration.AddressInfo)
                End If
            Next
            '認証情報
            If deviceDataVLAN.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.Modified Then
                CAuthSetting.UpdateSmbData(deviceDataVLAN.Authentication.AuthSetting)
            End If
            deviceDataVLAN = Nothing
        End Sub

        Private Sub writeMfpInfoV4()
            'Hit転送用SMBﾊﾟｽの事前変換
            preConvertData(m_Device)
            ' Management info and parent are assigned, and all handlers attached, before Execute,
            ' so events raised during the run reach the view.
            With New CDetailInfoWriteSequence(m_Device, _
                                              m_LogFolderPath, _
                                              m_DataFolderPath, _
                                              m_CryptoKey, _
                                              m_CreateUserBoxAuto, _
                                              m_BoxNameToUserName)
                .DeviceManagementInfo = m_DeviceManagementInfo
                .Parent = m_Parent
                AddHandler .NextProgress, AddressOf m_Parent.OnNextProgress
                AddHandler .PauseProgress, AddressOf m_Parent.OnPauseProgress
                AddHandler .NextDevice, AddressOf m_Parent.OnNextDevice
                .Execute()
                ' On success, the device and management info are taken back from the sequence. On
                ' failure, m_Device keeps its pre-converted state and only the error details and
                ' log name are stored.
                m_LoadResult = .ExecuteResult
                If m_LoadResult Then
                    m_Device = .Device
                    m_DeviceManagementInfo = .DeviceManagementInfo
                Else
                    m_LogFile = .LogFileName
                    m_LastSdkError = .LastSdkError
                    m_LastError = .LastError
                    m_LastOpenApiError = .LastOpenAPIErrorDetail
                End If
            End With
        End Sub

        Private m_LogFile As String

        Public ReadOnly Property LogFile() As String
            Get
                ' Until a failed device write stores a name, this returns an empty string rather
                ' than Nothing, and the first read saves that empty string.
                If m_LogFile Is Nothing Then
                    m_LogFile = ""
                End If

                Return m_LogFile
            End Get
        End Property

        ''' <summary>
        ''' The view that receives the progress, pause and next-device events.
        ''' </summary>
        Private m_Parent As GUI.Main.FDeviceView
        ''' <summary>
        ''' Raised only on the local file path, and only once, with the value 100.
        ''' </summary>
        Public Event OnNextLocal(ByVal sender As Double)
    End Class

End Namespace
