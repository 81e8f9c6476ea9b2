Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV345

Namespace GUI.Main.SuperRestore
    ''' <summary>
    ''' The step before the first load of a device whose management info asks for a super restore:
    ''' Init reads the file saved before a wizard changed the device, Execute runs the super restore
    ''' wizard that writes it back. After a restore that ended well the management info no longer
    ''' asks for one.
    ''' </summary>
    Public Class CSuperRestoreControl

        Private m_Setting As New CSuperRestoreSetting
        Private m_HelpFolderPath As String

        Public Sub New(ByVal objDeviceManagementInfo As CDeviceManagementInfo, ByVal strLogFolderPath As String, ByVal strDataFolderPath As String, ByVal strHelpFolderPath As String)
            m_Setting.ManagementInfo = objDeviceManagementInfo.Copy
            m_Setting.LogFolderPath = strLogFolderPath
            m_Setting.DataFolderPath = strDataFolderPath
            ' The restore logs to a file of its own, which the result page opens.
            m_Setting.LogFilename = SdkLibV345.Logger.CLogUtility.GetTimeStamp() & ".log"
            m_HelpFolderPath = strHelpFolderPath
        End Sub

        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_Setting.ManagementInfo
            End Get
        End Property

        ''' <summary>True when the saved file named in SuperRestoreInfo can be read with the key.</summary>
        Public Function Init(ByVal strDataFolderPath As String, ByVal strCryptoKey As String) As Boolean
            Dim strFile As String = m_Setting.ManagementInfo.SuperRestoreInfo.FileName
            If String.IsNullOrEmpty(strFile) Then Return False
            If Not System.IO.Path.IsPathRooted(strFile) Then
                strFile = System.IO.Path.Combine(strDataFolderPath, strFile)
            End If
            If Not System.IO.File.Exists(strFile) Then Return False
            Try
                m_Setting.CommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(strFile, strCryptoKey)
            Catch ex As Exception
                Return False
            End Try
            Return m_Setting.CommonBackupContainer IsNot Nothing AndAlso m_Setting.CommonBackupContainer.MfpDataList.Count > 0
        End Function

        ''' <summary>
        ''' Runs the wizard; False when it was cancelled.
        ''' </summary>
        Public Function Execute() As Boolean
            Using wizard As New SuperRestoreWizard(m_Setting)
                If wizard.ShowDialog(System.Windows.Forms.Form.ActiveForm) <> System.Windows.Forms.DialogResult.OK Then
                    Return False
                End If
            End Using
            If m_Setting.RestoreProcess = CSuperRestoreSetting.ERestoreProcess.DoRestore AndAlso m_Setting.EndWithSuccess Then
                m_Setting.ManagementInfo.SuperRestoreInfo.Enable = False
                m_Setting.ManagementInfo.SuperRestoreInfo.FileName = ""
            End If
            Return True
        End Function

    End Class
End Namespace
