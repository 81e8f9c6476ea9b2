Imports DRADEVIO.bt.psa.v4.BackupV345

Namespace GUI.Main.SuperRestore
    ''' <summary>
    ''' What the super restore wizard works on and what it leaves: the saved file's contents, the
    ''' device's management info, the folders of the restore, the user's choice and the result.
    ''' </summary>
    Public Class CSuperRestoreSetting

        ''' <summary>Whether the saved settings are written back to the device.</summary>
        Public Enum ERestoreProcess
            DoRestore
            WontRestore
        End Enum

        Public Property CommonBackupContainer() As CCommonBackupContainer
        Public Property ManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Public Property LogFolderPath() As String
        Public Property DataFolderPath() As String
        Public Property LogFilename() As String = ""
        Public Property RestoreProcess() As ERestoreProcess = ERestoreProcess.DoRestore
        Public Property EndWithSuccess() As Boolean = False

    End Class
End Namespace
