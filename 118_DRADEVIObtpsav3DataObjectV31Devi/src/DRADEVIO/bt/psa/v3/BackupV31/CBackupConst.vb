Option Strict On
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v3.BackupV31
    ''' <summary>
    ''' 共通定数クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBackupConst

        ''' <summary>
        ''' ファイル形式バージョン (2.0)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const FILE_FORMAT_VERSION_V2 As String = "2.0"

        ''' <summary>
        ''' ルートネーム (DRADEVIO.PSA)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ROOT_NAMESPACE As String = "DRADEVIO.PSA"

        ''' <summary>
        ''' バックアップファイルの拡張子
        ''' </summary>
        ''' <remarks></remarks>
        Private Const BackupExt As String = "bin"
        ''' <summary>
        ''' ファイル名の区切り文字
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FileNameSeparator As String = "_"

        ''' <summary>
        ''' バックアップファイル作成時の機能区分
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EFunctionType As Integer
            ''' <summary>
            ''' インストールウィザード
            ''' </summary>
            ''' <remarks></remarks>
            InstallWizard = 0

            ''' <summary>
            ''' モード変更ウィザード
            ''' </summary>
            ''' <remarks></remarks>
            ChangeModeWizard = 1

            ''' <summary>
            ''' カウンタレンジ変更ウィザード
            ''' </summary>
            ''' <remarks></remarks>
            ChangeCounterRangeWizard = 2

            ''' <summary>
            ''' バックアップ機能
            ''' </summary>
            ''' <remarks></remarks>
            Backup = 3

            ''' <summary>
            ''' 認証情報リストアウィザード
            ''' </summary>
            AuthRestoreWizard = 4

            ''' <summary>
            ''' カウンタレンジ変更ウィザードのスーパーバックアップ (SdkLib の CChangeCounterWriteSequence が使う名前)
            ''' </summary>
            SYSTEM = ChangeCounterRangeWizard

            ''' <summary>
            ''' モード変更ウィザードのスーパーバックアップ (SdkLib の CChangeAuthModeWriteSequence が使う名前)
            ''' </summary>
            systemsetting = ChangeModeWizard

            ''' <summary>
            ''' 認証情報リストアのバックアップ (SdkLib の CAuthRestoreWriteSequence が使う名前)
            ''' </summary>
            SecAuth = AuthRestoreWizard
        End Enum
        ''' <summary>
        ''' バックアップ情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EBackupType As Integer
            ''' <summary>
            ''' システムバックアップファイル
            ''' </summary>
            ''' <remarks></remarks>
            SystemBackup = 0

            ''' <summary>
            ''' ユーザーバックアップファイル（認証情報のみ）
            ''' </summary>
            ''' <remarks></remarks>
            UserBackupAuthenticationOnly = 1

            ''' <summary>
            ''' ユーザーバックアップファイル（アドレス帳/ユーザグループのみ）
            ''' </summary>
            ''' <remarks></remarks>
            UserBackupAddressOnly = 2

            ''' <summary>
            ''' ユーザーバックアップファイル（認証情報/アドレス帳/ユーザグループのみ）
            ''' </summary>
            ''' <remarks></remarks>
            UserBackupAll = 3

            ''' <summary>
            ''' デバッグ用全項目 (デバッグ機能のみ有効)
            ''' </summary>
            ''' <remarks></remarks>
            Debug = 4
            ''' <summary>
            ''' キャッシュ情報
            ''' </summary>
            ''' <remarks></remarks>
            SystemCache = 5

        End Enum


        ''' <summary>
        ''' バックアップファイル名を取得します
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function GetBackupFileName(ByVal _DeviceKeyString As String, ByVal _EFunction As EFunctionType) As String
            ' Windows file names cannot contain a colon, so every colon in the key becomes the
            ' separator. For example, key "AB:12" becomes "AB_12".
            If _DeviceKeyString.IndexOf(":") > -1 Then
                _DeviceKeyString = Replace(_DeviceKeyString, ":", FileNameSeparator)
            End If
            ' The name has the form <key>_<yyyyMMddHHmmss>_<FUNCTION>.bin. Two backups of the same
            ' device and function made within the same second get the same name.
            Return _DeviceKeyString & FileNameSeparator & GetTimeStamp() & FileNameSeparator & getFunctionName(_EFunction) & "." & BackupExt
        End Function
        ''' <summary>
        ''' Only the wizard types have a name. Backup, and any value added to the enum later, map
        ''' to "UNKNOWN".
        ''' </summary>
        Private Shared Function getFunctionName(ByVal _EFunction As EFunctionType) As String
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
        ''' 現在の時間を取得します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetTimeStamp() As String
            Dim ReturnString As String
            ' Local time is read once, so all six fields come from the same instant and cannot
            ' straddle a second or minute rollover.
            Dim Now As Date = DateTime.Now

            ' Every field after the year is zero-padded to two digits, giving a fixed 14-character
            ' string that sorts chronologically as text. For example, 9:05:07 contributes "090507".
            ReturnString = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0"c) & Now.Day.ToString.PadLeft(2, "0"c) & _
                Now.Hour.ToString.PadLeft(2, "0"c) & Now.Minute.ToString.PadLeft(2, "0"c) & Now.Second.ToString.PadLeft(2, "0"c)

            Return ReturnString

        End Function
    End Class
End Namespace
