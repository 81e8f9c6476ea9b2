Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.Main.SuperRestore
    ''' <summary>
    ''' The super restore before the first load of a device whose management info asks for it:
    ''' Init reads the saved file named in SuperRestoreInfo, Execute writes its authentication
    ''' data back to the device through SdkLibV23's CSuperRestoreSequence.
    ''' </summary>
    Public Class CSuperRestoreControl

        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_Device As DataObjectV23.CDevice

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _HelpFolderPath As String)
            Me.DeviceManagementInfo = _DeviceManagementInfo
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
        End Sub

        Public Property DeviceManagementInfo() As CDeviceManagementInfo

        ''' <summary>True when the saved file can be read with the key.</summary>
        Public Function Init(ByVal _DataFolderPath As String, ByVal _CryptoKey As String) As Boolean
            Dim fileName As String = Me.DeviceManagementInfo.SuperRestoreInfo.FileName
            If String.IsNullOrEmpty(fileName) Then
                Return False
            End If
            If Not IO.Path.IsPathRooted(fileName) Then
                fileName = IO.Path.Combine(_DataFolderPath, fileName)
            End If
            If Not IO.File.Exists(fileName) Then
                Return False
            End If
            Try
                m_Device = MainControl.CLocalFileConctol.GetDeviceData(fileName, _CryptoKey)
            Catch ex As Exception
                m_Device = Nothing
            End Try
            Return m_Device IsNot Nothing
        End Function

        ''' <summary>
        ''' Restores the saved data to the device; False when it did not complete. After a restore
        ''' that completed the management info no longer asks for one.
        ''' </summary>
        Public Function Execute() As Boolean
            Dim sequence As New SdkLibV23.ComSequence.CSuperRestoreSequence(m_LogFolderPath, "SuperRestore.log", m_DataFolderPath)
            sequence.Device = m_Device
            sequence.DeviceManagementInfo = Me.DeviceManagementInfo
            sequence.Execute()
            If sequence.ExecuteResult Then
                Me.DeviceManagementInfo = sequence.DeviceManagementInfo
                Me.DeviceManagementInfo.SuperRestoreInfo.Enable = False
                Me.DeviceManagementInfo.SuperRestoreInfo.FileName = ""
            End If
            Return sequence.ExecuteResult
        End Function

    End Class
End Namespace
