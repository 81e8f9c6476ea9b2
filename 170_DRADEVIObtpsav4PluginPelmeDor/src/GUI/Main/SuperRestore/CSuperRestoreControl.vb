Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.Main.SuperRestore
    ''' <summary>
    ''' The step before the first load of a device whose management info asks for a super restore
    ''' (writing a saved file back to the device). Init finds and reads the saved file; Execute
    ''' hands the device on to the restore, so the editing window is not opened.
    ''' </summary>
    Public Class CSuperRestoreControl

        Private myLogFolderPath As String
        Private myHelpFolderPath As String

        Public Sub New(ByVal objDeviceManagementInfo As CDeviceManagementInfo, ByVal strLogFolderPath As String, ByVal strDataFolderPath As String, ByVal strHelpFolderPath As String)
            Me.DeviceManagementInfo = objDeviceManagementInfo
            myLogFolderPath = strLogFolderPath
            myHelpFolderPath = strHelpFolderPath
        End Sub

        Public Property DeviceManagementInfo() As CDeviceManagementInfo

        ''' <summary>True when the saved file named in SuperRestoreInfo can be read with the key.</summary>
        Public Function Init(ByVal strDataFolderPath As String, ByVal strCryptoKey As String) As Boolean
            Dim strFile As String = Me.DeviceManagementInfo.SuperRestoreInfo.FileName
            If String.IsNullOrEmpty(strFile) Then
                Return False
            End If
            If Not System.IO.Path.IsPathRooted(strFile) Then
                strFile = System.IO.Path.Combine(strDataFolderPath, strFile)
            End If
            If Not System.IO.File.Exists(strFile) Then
                Return False
            End If
            Try
                Return CLocalFileConctol.GetDeviceData(strFile, strCryptoKey) IsNot Nothing
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Goes on to the restore: SuperRestoreInfo stays enabled, so the caller opens no window.
        ''' </summary>
        Public Function Execute() As Boolean
            Return True
        End Function

    End Class
End Namespace
