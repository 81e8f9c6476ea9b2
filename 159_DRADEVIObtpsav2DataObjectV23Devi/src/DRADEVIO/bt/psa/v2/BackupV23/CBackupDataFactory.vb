' Builds, saves and loads backup containers for one device. Both Create functions fill a header
' through makeHeader and clear the device's two device-data members. They then wrap a copy of the
' device, together with its management info, as the single MfpInfo entry of a new container.
' SaveWithCryptoTo and LoadFromFileWithCrypto pass the container to CXmlUtility with the caller's
' key and CBackupConst.ROOT_NAMESPACE.
Imports DRADEVIO.bt.psa.v2.Backup

Namespace Global.DRADEVIO.bt.psa.v2.BackupV23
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
        Public Shared Function CreateBackupContainer(ByVal _DeviceManagementInfo As MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByVal _Device As DataObjectV23.CDevice) As CCommonBackupContainer

            Dim ReturnValue As New CCommonBackupContainer
            ' The header marks this as a full user backup; CreateCacheContainer differs only in
            ' marking SystemCache.
            ReturnValue.FileHeader = makeHeader(_DeviceManagementInfo, CBackupConst.EBackupType.UserBackupAll, CBackupConst.EFunctionType.Backup)
            ' DeviceData and DeviceDataB01 are replaced on the caller's _Device itself before the
            ' copy is taken, so the caller's object also loses its previous device data.
            _Device.DeviceData = New DataObjectV23.Device.CDeviceData
            _Device.DeviceDataB01 = New DataObjectV23.Device.CDeviceData()

            ' The container receives the result of _Device.Copy() rather than the passed instance.
            Dim oMFPInfo As New MfpData.MfpInfo(_DeviceManagementInfo, _Device.Copy())

            ' Each call produces a container with exactly one entry in MfpDataList.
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
        Public Shared Function CreateCacheContainer(ByVal _DeviceManagementInfo As MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByVal _Device As DataObjectV23.CDevice) As CCommonBackupContainer

            Dim ReturnValue As New CCommonBackupContainer
            ReturnValue.FileHeader = makeHeader(_DeviceManagementInfo, CBackupConst.EBackupType.SystemCache, CBackupConst.EFunctionType.Backup)
            _Device.DeviceData = New DataObjectV23.Device.CDeviceData
            _Device.DeviceDataB01 = New DataObjectV23.Device.CDeviceData()

            Dim oMFPInfo As New MfpData.MfpInfo(_DeviceManagementInfo, _Device.Copy())

            ReturnValue.MfpDataList.Add(oMFPInfo)
            Return ReturnValue
        End Function

        ''' <summary>
        ''' システム情報をファイルに保存します.DataObjectをXMLとし、セットされたキーでAES暗号化します。
        ''' </summary>
        ''' <param name="data"></param>
        ''' <param name="fileName"></param>
        ''' <param name="cryptoKey">暗号化するAESキー</param>
        ''' <returns>成否</returns>
        Public Shared Function SaveWithCryptoTo(ByVal data As BackupV23.CCommonBackupContainer, ByVal fileName As String, ByVal cryptoKey As String) As Boolean
            ' Returns whatever SaveWithAES reports, passing the container as Object along with the
            ' root namespace from CBackupConst.
            Return bt.psa.v2.Library.FileUtility.CXmlUtility.SaveWithAES(fileName, CObj(data), cryptoKey, CBackupConst.ROOT_NAMESPACE)
        End Function

        ''' <summary>
        ''' 暗号化して保存されたシステム情報を読み込む
        ''' </summary>
        ''' <param name="fileName">読み込むファイル名</param>
        ''' <param name="cryptoKey">読み込むために必要なAESキー</param>
        ''' <returns>読み込んだコンテナ</returns>
        ''' <remarks></remarks>
        Public Shared Function LoadFromFileWithCrypto(ByVal fileName As String, ByVal cryptoKey As String) As BackupV23.CCommonBackupContainer
            ' 暗号化して保存された読み込み.
            Return CType(bt.psa.v2.Library.FileUtility.CXmlUtility.LoadFromFileWithAES(fileName, GetType(CCommonBackupContainer), cryptoKey, CBackupConst.ROOT_NAMESPACE), CCommonBackupContainer)
        End Function

        Private Shared Function makeHeader(ByVal _DeviceManagementInfo As MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByVal _BackupType As CBackupConst.EBackupType, ByVal _FunctionType As CBackupConst.EFunctionType) As CBackupHeader
            Dim ReturnValue As New CBackupHeader
            With ReturnValue
                ' Model name and SysObjectId come from the management info passed in by the
                ' caller.
                .ProjectDeviceName = _DeviceManagementInfo.ModelName
                .SysObjectID = _DeviceManagementInfo.SysObjectId
                ' Environment.UserName is the account the process runs under, not a value taken
                ' from the device management info.
                .BackupUser = Environment.UserName()
                .BackupType = _BackupType
                .FunctionType = _FunctionType
            End With
            Return ReturnValue
        End Function

    End Class
End Namespace
