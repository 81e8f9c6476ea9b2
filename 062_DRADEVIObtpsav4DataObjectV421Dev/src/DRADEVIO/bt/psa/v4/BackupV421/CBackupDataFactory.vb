' Creates backup containers for a device and writes or reads them as XML, either encrypted or
' plain. The three Create methods share one pattern: makeHeader fills a header, the device's data
' sets are reset, and a copy of the device goes into the list. SaveWithCryptoTo and
' LoadFromFileWithCrypto both pass ROOT_NAMESPACE. SaveWithAES serializes through a cached
' XmlSerializer into an encrypted stream, and it goes through a temporary file only when
' CreateTempFile picks one.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports System.IO

Namespace Global.DRADEVIO.bt.psa.v4.BackupV421
Public Class CBackupDataFactory
    ''' <summary>
    ''' Maps "full type name:root namespace" to an already built XmlSerializer, so each pair is
    ''' built once. The table is Shared, so every call to GetSerializer uses the same one.
    ''' </summary>
    Public Shared SerializerChache As New Hashtable
    ''' <summary>
    ''' Anchored with ^ and $ by checkFName. It picks out the file names that get a temporary-file
    ''' swap when saved.
    ''' </summary>
    Private Const REGREX_LOCAL As String = "local[0-9]+.bin"

#Region "Create Backup Date"
    ''' <summary>
    ''' Makes a UserBackupAll container with FunctionType Backup. The caller's device is changed:
    ''' its DeviceData and DeviceDataB01 are replaced by new empty objects before Copy is taken, so
    ''' the caller sees them reset.
    ''' </summary>
    Public Shared Function CreateBackupContainer(ByVal _DeviceManagementInfo As BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                    ByVal _Device As CDevice) As CCommonBackupContainer

        Dim _CommonBackupContainer As New CCommonBackupContainer
        _CommonBackupContainer.FileHeader = makeHeader(_DeviceManagementInfo, CBackupConst.EBackupType.UserBackupAll, CBackupConst.EFunctionType.Backup)

        _Device.DeviceData = New CDeviceData
        _Device.DeviceDataB01 = New CDeviceData
        _CommonBackupContainer.MfpDataList.Add(New MfpData.MfpInfo(_DeviceManagementInfo, _Device.Copy))

        Return _CommonBackupContainer
    End Function
    ''' <summary>
    ''' Same steps as CreateBackupContainer, but labelled SystemCache. The caller's device is
    ''' likewise left with new empty data sets.
    ''' </summary>
    Public Shared Function CreateCacheContainer(ByVal _DeviceManagementInfo As BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                ByVal _Device As CDevice) As CCommonBackupContainer

        Dim _CommonBackupContainer As New CCommonBackupContainer
        _CommonBackupContainer.FileHeader = makeHeader(_DeviceManagementInfo, CBackupConst.EBackupType.SystemCache, CBackupConst.EFunctionType.Backup)

        _Device.DeviceData = New CDeviceData
        _Device.DeviceDataB01 = New CDeviceData
        _CommonBackupContainer.MfpDataList.Add(New MfpData.MfpInfo(_DeviceManagementInfo, _Device.Copy))

        Return _CommonBackupContainer
    End Function
    Public Shared Function CreateSystemBackupContainer(ByVal _DeviceManagementInfo As BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                    ByVal _Device As CDevice, ByVal _FunctionType As CBackupConst.EFunctionType) As CCommonBackupContainer

        Dim _CommonBackupContainer As New CCommonBackupContainer
        _CommonBackupContainer.FileHeader = makeHeader(_DeviceManagementInfo, CBackupConst.EBackupType.SystemBackup, _FunctionType)

        _Device.DeviceData = New CDeviceData
        _Device.DeviceDataB01 = New CDeviceData
        _CommonBackupContainer.MfpDataList.Add(New MfpData.MfpInfo(_DeviceManagementInfo, _Device.Copy))

        ' Only this Create method sets the date. The other two leave BackupDate at its default
        ' value.
        _CommonBackupContainer.FileHeader.BackupDate = Now

        Return _CommonBackupContainer
    End Function
    ''' <summary>
    ''' The key string goes through the ASCII overload of SaveWithAES. ROOT_NAMESPACE here is the
    ''' same one LoadFromFileWithCrypto passes when reading.
    ''' </summary>
    Public Shared Function SaveWithCryptoTo(ByVal data As CCommonBackupContainer, ByVal fileName As String, ByVal cryptoKey As String) As Boolean
        Return SaveWithAES(fileName, data, cryptoKey, CBackupConst.ROOT_NAMESPACE)
    End Function
    ''' <summary>
    ''' The result is cast with DirectCast, so a returned object of any other type raises
    ''' InvalidCastException.
    ''' </summary>
    Public Shared Function LoadFrom(ByVal fileName As String) As CCommonBackupContainer
        Dim obj As New CCommonBackupContainer
        Return DirectCast(v2.Library.FileUtility.CXmlUtility.LoadFromFile(fileName, _
                                                     obj), _
                                                    CCommonBackupContainer)
    End Function
    ''' <summary>
    ''' Counterpart of SaveWithCryptoTo: the key must be the one the file was saved with.
    ''' </summary>
    Public Shared Function LoadFromFileWithCrypto(ByVal fileName As String, _
                                          ByVal cryptoKey As String) As CCommonBackupContainer
        Return DirectCast(v2.Library.FileUtility.CXmlUtility.LoadFromFileWithAES(fileName, _
                                                                  GetType(CCommonBackupContainer), _
                                                                  cryptoKey, _
                                                                  CBackupConst.ROOT_NAMESPACE), _
                                                       CCommonBackupContainer)
    End Function

#End Region

#Region "Static Function"

    ''' <summary>
    ''' Fills the header fields the Create methods share. BackupUser is the account running the
    ''' process, and FileFormatVersion keeps the default from CBackupHeader.
    ''' </summary>
    Private Shared Function makeHeader(ByVal _DeviceManagementInfo As BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByVal _BackupType As CBackupConst.EBackupType, _
                                       ByVal _FunctionType As CBackupConst.EFunctionType) As CBackupHeader
        Dim _BackupHeader As New CBackupHeader
        With _BackupHeader
            .ProjectDeviceName = _DeviceManagementInfo.ModelName
            .SysObjectID = _DeviceManagementInfo.SysObjectId
            .BackupUser = Environment.UserName
            .BackupType = _BackupType
            .FunctionType = _FunctionType

        End With
        Return _BackupHeader
    End Function

    Public Shared Function SaveWithAES(ByVal _FileName As String, _
                                    ByVal _target As Object, _
                                    ByVal strKey As String, _
                                        Optional ByVal sRootNameSpace As String = "") As Boolean
        ' The key string becomes bytes through ASCII encoding, which turns each non-ASCII
        ' character into "?". Keys that differ only in such characters therefore give the same
        ' bytes.
        Return SaveWithAES(_FileName, _target, System.Text.Encoding.ASCII.GetBytes(strKey), sRootNameSpace)
    End Function
    ''' <summary>
    ''' Returns False for a Nothing or empty name. Otherwise the result reflects serialization and
    ''' the file swap, and exceptions are swallowed rather than thrown.
    ''' </summary>
    Public Shared Function SaveWithAES(ByVal _FileName As String, _
                                   ByVal _target As Object, _
                                   ByVal rijnKey() As Byte, _
                                       Optional ByVal sRootNameSpace As String = "") As Boolean
        Dim bSuccess As Boolean
        Dim strTempFName As String
        Dim bHit As Boolean
        Dim serializer As System.Xml.Serialization.XmlSerializer
        Dim writer As System.Xml.XmlTextWriter = Nothing
        Dim fileStream As System.IO.Stream
        If (_FileName Is Nothing) OrElse _FileName.Equals("") Then
            Return False
        End If
        ' bHit stays True unless the Try block throws. Only in that case is the file swap below
        ' skipped.
        bHit = True
        ' When CreateTempFile returns _FileName itself, the stream writes straight over the
        ' target, and the swap below is not done.
        strTempFName = CreateTempFile(_FileName)

        Try
            serializer = GetSerializer(_target.GetType, sRootNameSpace)
            fileStream = v2.Library.Crypto.CCryptoControl.GetEncryptedStream(strTempFName, rijnKey)
            writer = New System.Xml.XmlTextWriter(fileStream, System.Text.Encoding.UTF8)
            serializer.Serialize(writer, _target)
            bSuccess = True
        Catch ex As Exception
            bHit = False
            bSuccess = False
        Finally
            Try
                If writer IsNot Nothing Then
                    ' Closing the writer flushes it and closes the encrypted stream beneath it.
                    ' This has to happen before the temporary file can be moved.
                    writer.Close()
                End If

                ' Order matters: the old file is moved aside before the temp file takes its name,
                ' and it is deleted only after that move succeeds. A failed swap puts the old file
                ' back where possible and makes the result False.
                If bHit Then
                    If Not _FileName.Equals(strTempFName) Then
                        ' The old file is parked under the temporary name plus ".b" in the same
                        ' directory, so both moves are renames within one folder.
                        Dim saveFileName As String = strTempFName + ".b"
                        bSuccess = False
                        System.IO.File.Move(_FileName, saveFileName)
                        Try
                            System.IO.File.Move(strTempFName, _FileName)
                        Catch
                            System.IO.File.Move(saveFileName, _FileName)
                            Throw
                        End Try
                        bSuccess = True
                        System.IO.File.Delete(saveFileName)
                    End If
                End If
            Catch ex As Exception
            Finally
                writer = Nothing
            End Try
            System.GC.Collect()
        End Try
        Return bSuccess
    End Function

    ''' <summary>
    ''' Picks the path to write to. It returns the given name when the file does not exist yet or
    ''' its name does not match REGREX_LOCAL. Only an existing file named like "local3.bin" gets a
    ''' random name in the same directory, so the old file stays in place until SaveWithAES swaps
    ''' them.
    ''' </summary>
    Private Shared Function CreateTempFile(ByVal strFileName As String) As String

        Dim getFName As String
        Dim getDir As String
        Dim strTempFName As String

        strTempFName = strFileName
        If Not IO.File.Exists(strFileName) Then
            Return strTempFName
        End If

        If Not checkFName(IO.Path.GetFileName(strFileName)) Then
            Return strTempFName
        End If

        getFName = IO.Path.GetRandomFileName()
        getDir = IO.Path.GetDirectoryName(strFileName)
        strTempFName = Path.Combine(getDir, getFName)
        ' File.Delete does nothing when no file has this name. If a leftover file happens to share
        ' it, that file is removed first.
        System.IO.File.Delete(strTempFName)

        Return strTempFName
    End Function
    ''' <summary>
    ''' Returns True when the whole name matches REGREX_LOCAL: "local12.bin" passes, while
    ''' "backup.bin" and "mylocal1.bin" fail. If Regex throws, the initial True is returned.
    ''' </summary>
    Private Shared Function checkFName(ByVal strChack As String) As Boolean
        Dim bChack1 As Boolean = True

        Try
            If Not System.Text.RegularExpressions.Regex.IsMatch(strChack, "^" & REGREX_LOCAL & "$") Then
                bChack1 = False
            End If
        Catch ex As Exception
        End Try

        Return bChack1
    End Function

    ''' <summary>
    ''' Returns the cached serializer for this type and namespace, or builds one and stores it. An
    ''' empty namespace selects the constructor without a default namespace.
    ''' </summary>
    Private Shared Function GetSerializer(ByVal _targetType As System.Type, _
                                                Optional ByVal sRootNameSpace As String = "") As System.Xml.Serialization.XmlSerializer
        Dim objKey As String
        objKey = _targetType.FullName + ":" + sRootNameSpace
        If SerializerChache.Contains(objKey) Then
            Return DirectCast(SerializerChache.Item(objKey), System.Xml.Serialization.XmlSerializer)
        End If
        If sRootNameSpace.Equals("") Then
            Dim createdSerializer As New System.Xml.Serialization.XmlSerializer(_targetType)
            SerializerChache(objKey) = createdSerializer
            Return createdSerializer
        Else
            Dim createdSerializer As New System.Xml.Serialization.XmlSerializer(_targetType, sRootNameSpace)
            SerializerChache(objKey) = createdSerializer
            Return createdSerializer
        End If

    End Function

#End Region

End Class
End Namespace
