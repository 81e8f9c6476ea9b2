' Stand-in for the old-model device import library, a COM server (ProgId KMPSDAOldDevice.CImport)
' that reads the address book or tracks of an older device over the network and hands them back as
' the text the device exports. No old-model device can be had here, so each device is a folder:
'     <PSA_OLDDEVICE_DIR>\<IP address>\<model>_Abbr.txt (or _Track.txt)   the device's export text
'     <PSA_OLDDEVICE_DIR>\<IP address>\login.txt   optional: the password, or user TAB password
' PSA_OLDDEVICE_DIR defaults to %LOCALAPPDATA%\DRADEVIO\PSDA\Data\OldDevice. Return codes as the
' callers read them: 0 read, 65 wrong user or password, 1 no such device or export.
Imports System.IO
Imports System.Runtime.InteropServices

<ComImport(), Guid("6B1F0C52-3E0A-4D7B-9C55-2A8E1B7D4F10"), CoClass(GetType(CImportClass))> _
Public Interface CImport
    Function Import_PI3502_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer
    Function Import_DI850_Abbr(ByVal strIPAddress As String, ByVal strUserName As String, ByVal strPassWord As String, ByRef strData As String) As Integer
    Function Import_CN3101E_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer
    Function Import_CN3102PRO_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer
    Function Import_DI3510F_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer
    Function Import_TSS2_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer
    Function Import_ARMADA_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer
    Function Import_8050_Abbr(ByVal strIPAddress As String, ByVal strUserName As String, ByVal strPassWord As String, ByRef strData As String) As Integer
    Function Import_TERRA_Abbr(ByVal strIPAddress As String, ByVal strUserName As String, ByVal strPassWord As String, ByRef strData As String) As Integer
    Function Import_TERRA_Track(ByVal strIPAddress As String, ByVal strUserName As String, ByVal strPassWord As String, ByRef strData As String) As Integer
    Function Import_A4MFCS_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer
    Function Import_NDL3S4S_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer
End Interface

<ProgId("KMPSDAOldDevice.CImport"), ClassInterface(ClassInterfaceType.None)> _
Public Class CImportClass
    Implements CImport

    Public Const LOGIN_FAILED As Integer = 65
    Public Const NOT_FOUND As Integer = 1

    Private Shared Function DataFolder() As String
        Dim dir As String = Environment.GetEnvironmentVariable("PSA_OLDDEVICE_DIR")
        If String.IsNullOrEmpty(dir) Then
            dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DRADEVIO", "PSDA", "Data", "OldDevice")
        End If
        Return dir
    End Function

    Private Shared Function Export(ByVal exportName As String, ByVal strIPAddress As String, ByVal strUserName As String, ByVal strPassWord As String, ByRef strData As String) As Integer
        If strIPAddress Is Nothing OrElse strIPAddress.Trim() = "" Then Return NOT_FOUND
        Dim device As String = Path.Combine(DataFolder(), strIPAddress.Trim())
        If Not Directory.Exists(device) Then Return NOT_FOUND
        Dim login As String = Path.Combine(device, "login.txt")
        If File.Exists(login) Then
            Dim fields As String() = File.ReadAllText(login).TrimEnd(ControlChars.Cr, ControlChars.Lf).Split(ControlChars.Tab)
            Dim user As String = If(fields.Length > 1, fields(0), Nothing)
            If fields(fields.Length - 1) <> If(strPassWord, "") OrElse (user IsNot Nothing AndAlso user <> If(strUserName, "")) Then Return LOGIN_FAILED
        End If
        Dim exportFile As String = Path.Combine(device, exportName & ".txt")
        If Not File.Exists(exportFile) Then Return NOT_FOUND
        strData = File.ReadAllText(exportFile)
        Return 0
    End Function

    Public Function Import_PI3502_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_PI3502_Abbr
        Return Export("PI3502_Abbr", strIPAddress, Nothing, strPassWord, strData)
    End Function

    Public Function Import_DI850_Abbr(ByVal strIPAddress As String, ByVal strUserName As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_DI850_Abbr
        Return Export("DI850_Abbr", strIPAddress, strUserName, strPassWord, strData)
    End Function

    Public Function Import_CN3101E_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_CN3101E_Abbr
        Return Export("CN3101E_Abbr", strIPAddress, Nothing, strPassWord, strData)
    End Function

    Public Function Import_CN3102PRO_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_CN3102PRO_Abbr
        Return Export("CN3102PRO_Abbr", strIPAddress, Nothing, strPassWord, strData)
    End Function

    Public Function Import_DI3510F_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_DI3510F_Abbr
        Return Export("DI3510F_Abbr", strIPAddress, Nothing, strPassWord, strData)
    End Function

    Public Function Import_TSS2_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_TSS2_Abbr
        Return Export("TSS2_Abbr", strIPAddress, Nothing, strPassWord, strData)
    End Function

    Public Function Import_ARMADA_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_ARMADA_Abbr
        Return Export("ARMADA_Abbr", strIPAddress, Nothing, strPassWord, strData)
    End Function

    Public Function Import_8050_Abbr(ByVal strIPAddress As String, ByVal strUserName As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_8050_Abbr
        Return Export("8050_Abbr", strIPAddress, strUserName, strPassWord, strData)
    End Function

    Public Function Import_TERRA_Abbr(ByVal strIPAddress As String, ByVal strUserName As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_TERRA_Abbr
        Return Export("TERRA_Abbr", strIPAddress, strUserName, strPassWord, strData)
    End Function

    Public Function Import_TERRA_Track(ByVal strIPAddress As String, ByVal strUserName As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_TERRA_Track
        Return Export("TERRA_Track", strIPAddress, strUserName, strPassWord, strData)
    End Function

    Public Function Import_A4MFCS_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_A4MFCS_Abbr
        Return Export("A4MFCS_Abbr", strIPAddress, Nothing, strPassWord, strData)
    End Function

    Public Function Import_NDL3S4S_Abbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strData As String) As Integer Implements CImport.Import_NDL3S4S_Abbr
        Return Export("NDL3S4S_Abbr", strIPAddress, Nothing, strPassWord, strData)
    End Function

End Class
