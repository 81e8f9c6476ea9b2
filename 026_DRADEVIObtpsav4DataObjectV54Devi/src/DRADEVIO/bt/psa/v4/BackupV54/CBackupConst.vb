' Builds backup file names from a device key, the current local time and the wizard that produced
' the file. Also defines the enums that identify functions and backup kinds. GetBackupFileName
' joins the converted key, GetTimeStamp and getFunctionName with underscores and adds the bin
' extension.
Option Explicit On
Option Strict On


Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Namespace Global.DRADEVIO.bt.psa.v4.BackupV54
Public Class CBackupConst
	Public Const ROOT_NAMESPACE As String = "DRADEVIO.PSA"
	Public Const FILE_FORMAT_VERSION_V2 As String = "4.0"   '（MyDeskより）

    Private Const BackupExt As String = "bin"
    Private Const FileNameSeparator As String = "_"
    Public Enum EFunctionType
        InstallWizard
        ChangeModeWizard
        ChangeCounterRangeWizard
        Backup
        AuthRestoreWizard
        ''' <summary>
        ''' Names that SdkLibV54's sequences pass: E_SYSTEM (CAuthRestoreWriteSequence),
        ''' System (CChangeAuthModeWriteSequence, and CChangeCounterWriteSequence's container)
        ''' and Administrator (CChangeCounterWriteSequence's file name).
        ''' </summary>
        E_SYSTEM = AuthRestoreWizard
        ''' <summary>
        ''' These aliases share values with existing members: E_SYSTEM is AuthRestoreWizard, System
        ''' is ChangeModeWizard and Administrator is ChangeCounterRangeWizard. getFunctionName
        ''' therefore maps them to the same names, for example CHGMODE for System.
        ''' </summary>
        System = ChangeModeWizard
        Administrator = ChangeCounterRangeWizard
    End Enum

    Public Enum EBackupType
        ' 2008.08.05 acceptへBackup時のTimeOutを防ぐため処理を分割
        SystemBackup = 0
        UserBackupAuthenticationOnly = 1
        UserBackupAddressOnly = 2
        UserBackupAll = 3
        ''' <summary>
        ''' Debug and SystemCache take the next implicit values, 4 and 5.
        ''' </summary>
        Debug
        SystemCache 'キャッシュファイル用
    End Enum

    Public Shared Function GetBackupFileName(ByVal _DeviceKeyString As String, ByVal _EFunction As CBackupConst.EFunctionType) As String
        ' The key must not be Nothing. Every colon in it becomes an underscore, so key "AB:CD"
        ' with ChangeModeWizard gives "AB_CD_", then the 14-digit timestamp, then "_CHGMODE.bin".
        If _DeviceKeyString.IndexOf(":") > -1 Then
            _DeviceKeyString = Replace(_DeviceKeyString, ":", "_")
        End If
        Dim CreateBackupFileName As String
        CreateBackupFileName = _DeviceKeyString & FileNameSeparator & _
                            GetTimeStamp() & FileNameSeparator & _
                            getFunctionName(_EFunction) & "." & BackupExt
        Return CreateBackupFileName
    End Function

    ''' <summary>
    ''' ファンクションタイプを文字列にする
    ''' </summary>
    ''' <param name="_EFunction"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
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
            ' Backup, which has no case of its own, and any value outside the enum end up here.
            Case Else
                Return "UNKNOWN"
        End Select
    End Function
    Public Shared Function GetTimeStamp() As String
        ' Uses local time, zero-padded to yyyyMMddHHmmss on a 24-hour clock, so two names built in
        ' the same second for the same key and function are identical.
        Dim datNow As DateTime = DateTime.Now
        Dim sRet(5) As String
        sRet(0) = datNow.Year.ToString
        sRet(1) = datNow.Month.ToString.PadLeft(2, "0"c)
        sRet(2) = datNow.Day.ToString.PadLeft(2, "0"c)
        sRet(3) = datNow.Hour.ToString.PadLeft(2, "0"c)
        sRet(4) = datNow.Minute.ToString.PadLeft(2, "0"c)
        sRet(5) = datNow.Second.ToString.PadLeft(2, "0"c)
        Return String.Concat(sRet)
    End Function
End Class
End Namespace
