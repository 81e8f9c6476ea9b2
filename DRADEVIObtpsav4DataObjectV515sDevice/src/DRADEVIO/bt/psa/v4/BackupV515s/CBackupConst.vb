' Collects the backup constants: the XML root namespace and format version used for backup files,
' the backup and wizard enums, and the naming of backup files. GetBackupFileName joins a device
' key, the local time stamp from GetTimeStamp and a short tag from getFunctionName into one file
' name.
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s
Public Class CBackupConst

    Public Const ROOT_NAMESPACE As String = "DRADEVIO.PSA"
    Public Const FILE_FORMAT_VERSION_V2 As String = "4.0"
    Private Const BackupExt As String = "bin"
    Private Const FileNameSeparator As String = "_"

    ''' <summary>
    ''' Colons in the key become underscores so the result is usable as a file name; for key "A:B"
    ''' and InstallWizard the result is "A_B_&lt;stamp&gt;_INSTALL.bin". _DeviceKeyString must not
    ''' be Nothing.
    ''' </summary>
    Public Shared Function GetBackupFileName(ByVal _DeviceKeyString As String, ByVal _EFunction As CBackupConst.EFunctionType) As String
        If _DeviceKeyString.IndexOf(":") > -1 Then
            _DeviceKeyString = Replace(_DeviceKeyString, ":", FileNameSeparator)
        End If
        Return _DeviceKeyString + FileNameSeparator + GetTimeStamp() + FileNameSeparator + getFunctionName(_EFunction) + "." + BackupExt
    End Function
    ''' <summary>
    ''' Enum aliases share their targets' values, so E_SystemSetting yields AUTHRESTORE, SYSTEM
    ''' yields CHGMODE and ChangeCounter yields COUNTER; Backup has no case of its own and yields
    ''' UNKNOWN.
    ''' </summary>
    Private Shared Function getFunctionName(ByVal _EFunction As CBackupConst.EFunctionType) As String
        Select Case _EFunction
            Case EFunctionType.ChangeCounterRangeWizard
                Return "COUNTER"
            Case EFunctionType.InstallWizard
                Return "INSTALL"
            Case EFunctionType.ChangeModeWizard
                Return "CHGMODE"
            Case EFunctionType.AuthRestoreWizard
                Return "AUTHRESTORE"
            Case Else
                Return "UNKNOWN"
        End Select
    End Function
    ''' <summary>
    ''' Uses local time with month through second padded to two digits and a 24-hour hour, so a
    ''' four-digit year gives 14 digits that sort in time order.
    ''' </summary>
    Public Shared Function GetTimeStamp() As String
        Dim _Now As DateTime = DateTime.Now
        Return _Now.Year.ToString + _Now.Month.ToString.PadLeft(2, "0"c) + _
                        _Now.Day.ToString.PadLeft(2, "0"c) + _
                        _Now.Hour.ToString.PadLeft(2, "0"c) + _
                        _Now.Minute.ToString.PadLeft(2, "0"c) + _
                        _Now.Second.ToString.PadLeft(2, "0"c)
    End Function

    Public Enum EBackupType
        SystemBackup
        UserBackupAuthenticationOnly
        UserBackupAddressOnly
        UserBackupAll
        Debug
        SystemCache
    End Enum

    Public Enum EFunctionType
        InstallWizard
        ChangeModeWizard
        ChangeCounterRangeWizard
        Backup
        AuthRestoreWizard

        ''' <summary>
        ''' 認証リストアウィザードのシステムバックアップ (SdkLib の CAuthRestoreWriteSequence が使う名前)
        ''' </summary>
        E_SystemSetting = AuthRestoreWizard

        ''' <summary>
        ''' モード変更ウィザードのシステムバックアップ (SdkLib の CChangeAuthModeWriteSequence が使う名前)
        ''' </summary>
        SYSTEM = ChangeModeWizard

        ''' <summary>
        ''' カウンタレンジ変更ウィザードのシステムバックアップ (SdkLib の CChangeCounterWriteSequence が使う名前)
        ''' </summary>
        ChangeCounter = ChangeCounterRangeWizard
    End Enum

End Class
End Namespace
