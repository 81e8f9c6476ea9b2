' Builds backup and cache containers from device management data and a device, and saves or loads
' them as XML, optionally AES-encrypted. Each Create method first makes a header, then clears the
' caller's DeviceData and DeviceDataB01. It then wraps a copy of the device in an MfpInfo and adds
' that as the container's single entry. Saving goes from a string key to ASCII bytes, then through
' a serializer from the shared cache into an encrypted stream. When the target exists and is named
' localN.bin, the data goes to a temporary file that is then swapped in. Loading goes through the
' library XML utility with the same root namespace.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports DRADEVIO.bt.psa.v4.BackupV60.MfpData.DeviceManagement
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v4.BackupV60
Public Class CBackupDataFactory
    ''' <summary>
    ''' checkFName anchors this with ^ and $, so "local12.bin" matches while "local.bin" and
    ''' "mylocal1.bin" do not.
    ''' </summary>
    Private Const REGREX_LOCAL As String = "local[0-9]+.bin"
    ''' <summary>
    ''' Process-wide cache of XmlSerializer objects keyed by type name and root namespace, shared by
    ''' every save call.
    ''' </summary>
    Public Shared SerializerChache As New Hashtable

    ''' <summary>System保存用ContainerをCreate SC3070 個体単位からシステム単位に変更 2012.02.06</summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <returns>バックアップコンテナ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateBackupContainer(ByVal _DeviceManagementInfo As CBackupDeviceManagementInfo, _
                                                 ByVal _Device As DataObjectV60.CDevice) As CCommonBackupContainer
        Dim _Container As New CCommonBackupContainer
        ' User backups are stamped as UserBackupAll with function type Backup, whatever the caller
        ' is doing.
        _Container.FileHeader = makeHeader(_DeviceManagementInfo, CBackupConst.EBackupType.UserBackupAll, CBackupConst.EFunctionType.Backup)
        ' This replaces the device data on the caller's own object before copying, so both the
        ' caller's device and the stored copy lose it.
        _Device.DeviceData = New DataObjectV60.Device.CDeviceData()  '2013.02.26
        _Device.DeviceDataB01 = New DataObjectV60.Device.CDeviceData() '2013.02.26
        Dim _MfpInfo As New MfpData.MfpInfo(_DeviceManagementInfo, _Device.Copy())
        _Container.MfpDataList.Add(_MfpInfo)
        Return _Container
    End Function
    ''' <summary>キャッシュファイル用バックアップコンテナー作成 v0.2書き込みCacheに機能拡張 SC2928 2012.02.06</summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <returns>バックアップコンテナ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCacheContainer(ByVal _DeviceManagementInfo As CBackupDeviceManagementInfo, ByVal _Device As DataObjectV60.CDevice) As CCommonBackupContainer
        Dim _Container As New CCommonBackupContainer
        ' Same steps as CreateBackupContainer, but the header is marked SystemCache.
        _Container.FileHeader = makeHeader(_DeviceManagementInfo, CBackupConst.EBackupType.SystemCache, CBackupConst.EFunctionType.Backup)
        _Device.DeviceData = New DataObjectV60.Device.CDeviceData()  '2013.02.26
        _Device.DeviceDataB01 = New DataObjectV60.Device.CDeviceData() '2013.02.26
        Dim _MfpInfo As New MfpData.MfpInfo(_DeviceManagementInfo, _Device.Copy())
        _Container.MfpDataList.Add(_MfpInfo)
        Return _Container
    End Function

    ''' <summary>SystemBackup用Container作成</summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_FunctionType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateSystemBackupContainer(ByVal _DeviceManagementInfo As CBackupDeviceManagementInfo, ByVal _Device As DataObjectV60.CDevice, ByVal _FunctionType As CBackupConst.EFunctionType) As CCommonBackupContainer
        Dim _Container As New CCommonBackupContainer
        ' Unlike the other two, the function type comes from the caller.
        _Container.FileHeader = makeHeader(_DeviceManagementInfo, CBackupConst.EBackupType.SystemBackup, _FunctionType)
        _Device.DeviceData = New DataObjectV60.Device.CDeviceData()  '2013.02.26
        _Device.DeviceDataB01 = New DataObjectV60.Device.CDeviceData() '2013.02.26
        Dim _MfpInfo As New MfpData.MfpInfo(_DeviceManagementInfo, _Device.Copy)
        _Container.MfpDataList.Add(_MfpInfo)
        ' Only system backups get BackupDate here; the other containers keep the header's default
        ' value.
        _Container.FileHeader.BackupDate = Now
        Return _Container
    End Function

    Public Shared Function SaveWithCryptoTo(ByVal data As CCommonBackupContainer, ByVal fileName As String, ByVal cryptoKey As String) As Boolean
        ' The key string is turned into bytes by the string overload of SaveWithAES, under
        ' ROOT_NAMESPACE.
        Return CBackupDataFactory.SaveWithAES(fileName, data, cryptoKey, CBackupConst.ROOT_NAMESPACE)
    End Function
    Public Shared Function LoadFrom(ByVal fileName As String) As CCommonBackupContainer
        Dim aConf As New CCommonBackupContainer
        ' Reads plain, unencrypted XML.
        Return CType(DRADEVIO.bt.psa.v2.Library.FileUtility.CXmlUtility.LoadFromFile(fileName, aConf), CCommonBackupContainer)
    End Function
    Public Shared Function LoadFromFileWithCrypto(ByVal fileName As String, ByVal cryptoKey As String) As CCommonBackupContainer
        ' The root namespace must be the one used when saving, which SaveWithCryptoTo always sets
        ' to ROOT_NAMESPACE.
        Return CType(DRADEVIO.bt.psa.v2.Library.FileUtility.CXmlUtility.LoadFromFileWithAES(fileName, GetType(CCommonBackupContainer), cryptoKey, CBackupConst.ROOT_NAMESPACE), CCommonBackupContainer)
    End Function

    ''' <summary></summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_BackupType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function makeHeader(ByVal _DeviceManagementInfo As CBackupDeviceManagementInfo, ByVal _BackupType As CBackupConst.EBackupType, ByVal _FunctionType As CBackupConst.EFunctionType) As CBackupHeader
        ' BackupUser is the account name of the process that creates the header.
        Dim _BackupHeader As New CBackupHeader
        With _BackupHeader
            .ProjectDeviceName = _DeviceManagementInfo.ModelName
            .SysObjectID = _DeviceManagementInfo.SysObjectId
            .BackupUser = System.Environment.UserName
            .BackupType = _BackupType
            .FunctionType = _FunctionType
        End With

        Return _BackupHeader
    End Function

    '-------- Serialize / Deserialize

    ''' <summary>
    ''' XMl出力
    ''' </summary>
    ''' <param name="_FileName"></param>
    ''' <param name="_target"></param>
    ''' <param name="strKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SaveWithAES(ByVal _FileName As String, ByVal _target As Object, ByVal strKey As String, Optional ByVal sRootNameSpace As String = "") As Boolean
        Dim biteKey() As Byte
        ' ASCII turns any non-ASCII character into '?', so such keys lose information; the byte
        ' count equals the string length.
        biteKey = System.Text.Encoding.ASCII.GetBytes(strKey)

        Return SaveWithAES(_FileName, _target, biteKey, sRootNameSpace)
    End Function

    ''' <summary>
    ''' AESでXML出力
    ''' </summary>
    ''' <param name="_FileName"></param>
    ''' <param name="_target"></param>
    ''' <param name="rijnKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SaveWithAES(ByVal _FileName As String, ByVal _target As Object, ByVal rijnKey() As Byte, Optional ByVal sRootNameSpace As String = "") As Boolean

        ' Returns False for a missing name or for any failure while serializing. Errors during the
        ' file swap also make the result False.
        If _FileName Is Nothing OrElse _FileName.Equals("") Then Return False '// return if the file name is invalid.

        Dim bSuccess As Boolean = True
        ' The target path comes back unchanged unless the file already exists and is named
        ' localN.bin; otherwise a temporary path in the same folder is used.
        Dim sTempFileName As String = CreateTempFile(_FileName)

        '-- Open an encrypted stream to save
        Dim _xmlWriter As Xml.XmlTextWriter = Nothing


        Try
            ' The serializer is reused from the cache when this type and namespace were seen
            ' before.
            Dim serial As XmlSerializer = CBackupDataFactory.GetSerializer(_target.GetType(), sRootNameSpace)
            Dim stream As IO.Stream
            stream = v2.Library.Crypto.CCryptoControl.GetEncryptedStream(sTempFileName, rijnKey)
            _xmlWriter = New Xml.XmlTextWriter(stream, System.Text.Encoding.UTF8)
            ' The XML goes through the encrypting stream into the temporary file, leaving the
            ' existing target alone until the swap.
            serial.Serialize(_xmlWriter, _target)

        Catch ex As Exception
            bSuccess = False
            ' The Finally block still runs after this Return, and bSuccess is already False, so
            ' the swap is skipped.
            Return False
        Finally
            Try

                ' Closing the writer also closes the encrypted stream, which must happen before
                ' the file can be moved.
                If Not _xmlWriter Is Nothing Then
                    '// close stream when success
                    _xmlWriter.Close()
                End If

                ' When writing went straight to the target, there is nothing to swap.
                If bSuccess = True AndAlso Not _FileName.Equals(sTempFileName) Then
                    Dim backupFileName As String = sTempFileName + ".b"
                    ' The old target is moved aside first, then the new file takes its name, and
                    ' only then is the old copy deleted. If a step fails, the result is False and
                    ' the old data may be left under the ".b" name.
                    System.IO.File.Move(_FileName, backupFileName)
                    System.IO.File.Move(sTempFileName, _FileName)

                    '// delete backup file.
                    System.IO.File.Delete(backupFileName)
                End If

            Catch ex As Exception
                bSuccess = False
            Finally
                _xmlWriter = Nothing
            End Try
            '// deserializeメモリリーク対応
            System.GC.Collect()
        End Try
        ' True only when serializing and any swap both finished without an exception.
        Return bSuccess
    End Function

    Private Shared Function CreateTempFile(ByVal strFileName As String) As String

        Dim sTempFileName As String
        Dim strDir As String
        Dim sTempPath As String
        sTempPath = CStr(strFileName)

        ' A new file is written directly because there is nothing to protect.
        If Not System.IO.File.Exists(CStr(strFileName)) Then
            Return sTempPath
        Else
        End If

        ' Only files named like localN.bin get the temporary-file swap; any other existing file is
        ' written over directly.
        If checkFName(System.IO.Path.GetFileName(CStr(strFileName))) = False Then
            Return sTempPath
        Else
        End If

        ' A random file name is used, placed in the target's folder so the
        ' later moves stay within one folder. Any file of that name there is deleted first.
        sTempFileName = System.IO.Path.GetRandomFileName()
        strDir = System.IO.Path.GetDirectoryName(CStr(CStr(strFileName)))
        sTempPath = System.IO.Path.Combine(strDir, sTempFileName)
        ' File.Delete does nothing when the file does not exist.
        System.IO.File.Delete(sTempPath)
        Return sTempPath
    End Function
    Private Shared Function checkFName(ByVal strChack As String) As Boolean
        Dim bResult As Boolean = True
        Try
            ' An exception here is caught and leaves the result True.
            If Regex.IsMatch(strChack, "^" & REGREX_LOCAL & "$") = False Then
                bResult = False
            End If
        Catch ex As Exception

        End Try
        Return bResult
    End Function

    Private Shared Function GetSerializer(ByVal _targetType As Type, Optional ByVal sRootNameSpace As String = "") As XmlSerializer
        ' Each type and root namespace pair gets its own cached serializer. For example,
        ' CCommonBackupContainer with ROOT_NAMESPACE uses the key "<full type name>:DRADEVIO.PSA".
        Dim sKey As String = _targetType.FullName + ":" + sRootNameSpace
        ' Looking up the cache first avoids building a new XmlSerializer for each save.
        If SerializerChache.Contains(sKey) Then
            Return CType(SerializerChache(sKey), XmlSerializer)
        Else
            Dim _Serializer As XmlSerializer
            ' An empty namespace uses the one-argument constructor, so the default namespace comes
            ' from the type's own XML attributes.
            If sRootNameSpace.Equals("") Then
                _Serializer = New XmlSerializer(_targetType)
                SerializerChache(sKey) = _Serializer
            Else
                _Serializer = New XmlSerializer(_targetType, sRootNameSpace)
                SerializerChache(sKey) = _Serializer
            End If
            Return _Serializer
        End If
    End Function

End Class
End Namespace
