' Builds CCommonBackupContainer objects for one device and moves them to and from files. Each
' Create method calls makeHeader to fill a CBackupHeader from the management info, a backup type,
' a function type and the current user. It then replaces the device's DeviceData and
' DeviceDataB01, wraps the management info and a copy of the device in one MfpInfo, and adds that
' to MfpDataList. SaveWithCryptoTo and LoadFromFileWithCrypto pass the container, an AES key and
' ROOT_NAMESPACE to the shared CXmlUtility, while LoadFrom reads a file saved without encryption.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement

Namespace Global.DRADEVIO.bt.psa.v3.BackupV31
    ''' <summary>
    ''' バックアップファイルからコンテナを作成する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBackupDataFactory

        ''' <summary>
        ''' コンテナを作成する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">バックアップ時の機器管理情報</param>
        ''' <param name="_Device">読み込んだDateObject</param>
        ''' <returns>作成したコンテナ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateBackupContainer(ByVal _DeviceManagementInfo As MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByVal _Device As DataObjectV31.CDevice) As CCommonBackupContainer

            Dim ReturnValue As New CCommonBackupContainer
            ReturnValue.FileHeader = makeHeader(_DeviceManagementInfo, CBackupConst.EBackupType.UserBackupAll, CBackupConst.EFunctionType.Backup)
            ' Both data blocks are replaced on the caller's own device object, not on a copy, so
            ' the caller also sees freshly constructed CDeviceData afterwards; this happens before
            ' Copy, so the copy is taken with the new objects in place.
            _Device.DeviceData = New DataObjectV31.Device.CDeviceData
            _Device.DeviceDataB01 = New DataObjectV31.Device.CDeviceData()

            ' The container gets the result of _Device.Copy() rather than _Device itself, while
            ' _DeviceManagementInfo is handed to MfpInfo as passed.
            Dim oMFPInfo As New MfpData.MfpInfo(_DeviceManagementInfo, _Device.Copy())

            ReturnValue.MfpDataList.Add(oMFPInfo)
            Return ReturnValue
        End Function


        ''' <summary>
        ''' コンテナを作成する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">バックアップ時の機器管理情報</param>
        ''' <param name="_Device">読み込んだDateObjectキャッシュ</param>
        ''' <returns>作成したコンテナ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCacheContainer(ByVal _DeviceManagementInfo As MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByVal _Device As DataObjectV31.CDevice) As CCommonBackupContainer

            Dim ReturnValue As New CCommonBackupContainer
            ' Same steps as CreateBackupContainer with SystemCache as the header type; BackupDate
            ' is not set, so it keeps Date's default value.
            ReturnValue.FileHeader = makeHeader(_DeviceManagementInfo, CBackupConst.EBackupType.SystemCache, CBackupConst.EFunctionType.Backup)
            _Device.DeviceData = New DataObjectV31.Device.CDeviceData
            _Device.DeviceDataB01 = New DataObjectV31.Device.CDeviceData()

            Dim oMFPInfo As New MfpData.MfpInfo(_DeviceManagementInfo, _Device.Copy())


            ReturnValue.MfpDataList.Add(oMFPInfo)
            Return ReturnValue
        End Function
        ''' <summary>
        ''' コンテナを作成する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">バックアップ時の機器管理情報</param>
        ''' <param name="_Device">読み込んだDateObject</param>
        ''' <returns>作成したコンテナ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateSystemBackupContainer(ByVal _DeviceManagementInfo As MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByVal _Device As DataObjectV31.CDevice, ByVal _FunctionType As CBackupConst.EFunctionType) As CCommonBackupContainer

            Dim ReturnValue As New CCommonBackupContainer
            ' Here the function type comes from the caller, while the other two builders always
            ' record Backup.
            ReturnValue.FileHeader = makeHeader(_DeviceManagementInfo, CBackupConst.EBackupType.SystemBackup, _FunctionType)
            _Device.DeviceData = New DataObjectV31.Device.CDeviceData
            _Device.DeviceDataB01 = New DataObjectV31.Device.CDeviceData()

            Dim oMFPInfo As New MfpData.MfpInfo(_DeviceManagementInfo, _Device.Copy())

            ReturnValue.MfpDataList.Add(oMFPInfo)
            ' Only this builder stamps BackupDate, using local time from Now(), after the device
            ' entry has been added.
            ReturnValue.FileHeader.BackupDate = Now()

            Return ReturnValue
        End Function


        ''' <summary>
        ''' システム情報をファイルに保存します.DataObjectをXMLとし、セットされたキーでAES暗号化します。
        ''' </summary>
        ''' <param name="data"></param>
        ''' <param name="fileName"></param>
        ''' <param name="cryptoKey">暗号化するAESキー</param>
        ''' <returns>成否</returns>
        Public Shared Function SaveWithCryptoTo(ByVal data As BackupV31.CCommonBackupContainer, ByVal fileName As String, ByVal cryptoKey As String) As Boolean
            ' Passes through whatever SaveWithAES returns; ROOT_NAMESPACE is the same constant
            ' LoadFromFileWithCrypto passes when reading.
            Return bt.psa.v2.Library.FileUtility.CXmlUtility.SaveWithAES(fileName, CObj(data), cryptoKey, CBackupConst.ROOT_NAMESPACE)
        End Function

        ''' <summary>
        ''' 読み込み.
        ''' </summary>
        ''' <param name="fileName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function LoadFrom(ByVal fileName As String) As CCommonBackupContainer
            ' The new container is only handed to LoadFromFile as its second argument; CType then
            ' casts the returned Object, raising InvalidCastException for another type and passing
            ' Nothing through.
            Dim data As New CCommonBackupContainer
            ' 暗号化せずに保存した場合の、ファイル読み込み
            Return CType(bt.psa.v2.Library.FileUtility.CXmlUtility.LoadFromFile(fileName, CType(data, Object)), CCommonBackupContainer)
        End Function
        ''' <summary>
        ''' 暗号化して保存されたシステム情報を読み込む
        ''' </summary>
        ''' <param name="fileName">読み込むファイル名</param>
        ''' <param name="cryptoKey">読み込むために必要なAESキー</param>
        ''' <returns>読み込んだコンテナ</returns>
        ''' <remarks></remarks>
        Public Shared Function LoadFromFileWithCrypto(ByVal fileName As String, ByVal cryptoKey As String) As BackupV31.CCommonBackupContainer
            ' 暗号化して保存された読み込み.
            Return CType(bt.psa.v2.Library.FileUtility.CXmlUtility.LoadFromFileWithAES(fileName, GetType(CCommonBackupContainer), cryptoKey, CBackupConst.ROOT_NAMESPACE), CCommonBackupContainer)
        End Function

        ''' <summary>
        ''' ModelName becomes ProjectDeviceName and SysObjectId becomes SysObjectID;
        ''' FileFormatVersion is not set here, so it keeps the CBackupHeader default
        ''' FILE_FORMAT_VERSION_V2.
        ''' </summary>
        Private Shared Function makeHeader(ByVal _DeviceManagementInfo As MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByVal _BackupType As CBackupConst.EBackupType, ByVal _FunctionType As CBackupConst.EFunctionType) As CBackupHeader
            Dim ReturnValue As New CBackupHeader
            With ReturnValue
                .ProjectDeviceName = _DeviceManagementInfo.ModelName
                .SysObjectID = _DeviceManagementInfo.SysObjectId
                ' Environment.UserName is the account name of the user running the process at the
                ' moment the header is built.
                .BackupUser = Environment.UserName()
                .BackupType = _BackupType
                .FunctionType = _FunctionType
            End With
            Return ReturnValue
        End Function

    End Class
End Namespace
