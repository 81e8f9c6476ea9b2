' Plug-ins 176, 171, 038, 174, 035, 170 and 001 compile this file too (IT5PH42PLUGIN, ICARUSPH10PLUGIN, GARTALIA, IT5PH33PLUGIN,
' DENEBRENNEVOPH10PLUGIN, PELMEDOR, AMRPH10PLUGIN defined): their loads name it under GUI.Main.SuperRestore.
' 172, 037 and 169 compile it as well; the SdkLibs of 172 and 037 hold no super restore sequence, and 169's load uses its own control.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
#If IT5PH42PLUGIN Then
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV613
#ElseIf ICARUSPH10PLUGIN Then
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV65
#ElseIf IOPPH20PLUGIN Then
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV34
#ElseIf GARTALIA Then
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV42
#ElseIf IT5PH33PLUGIN Then
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV67
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV71
#ElseIf PELMEDOR Then
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV62
#ElseIf AMRPH10PLUGIN Then
Imports SdkLib = DRADEVIO.bt.psa.v4.SdkLibV41
#Else
#Const NOSEQUENCE = True
#End If

#If IOPPH20PLUGIN OrElse NOSEQUENCE Then
Namespace MainControl.SuperRestore
#Else
Namespace GUI.Main.SuperRestore
#End If
    ''' <summary>
    ''' The step before the first load of a device whose management info asks for a super restore
    ''' (writing a saved file back to the device). Init finds and reads the saved file; Execute
    ''' writes its authentication data back through the SdkLib's CSuperRestoreSequence.
    ''' </summary>
    Public Class CSuperRestoreControl

        Private myLogFolderPath As String
        Private myDataFolderPath As String
        Private myHelpFolderPath As String
        Private myFileName As String
        Private myCryptoKey As String

        Public Sub New(ByVal objDeviceManagementInfo As CDeviceManagementInfo, ByVal strLogFolderPath As String, ByVal strDataFolderPath As String, ByVal strHelpFolderPath As String)
            Me.DeviceManagementInfo = objDeviceManagementInfo
            myLogFolderPath = strLogFolderPath
            myDataFolderPath = strDataFolderPath
            myHelpFolderPath = strHelpFolderPath
        End Sub

        Public Property DeviceManagementInfo() As CDeviceManagementInfo

        ''' <summary>
        ''' True when the saved file named in SuperRestoreInfo can be read with the key. Never where the
        ''' SdkLib holds no sequence to write it back: the load then drops the restore and opens the device.
        ''' </summary>
        Public Function Init(ByVal strDataFolderPath As String, ByVal strCryptoKey As String) As Boolean
#If NOSEQUENCE Then
            Return False
#End If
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
            myFileName = strFile
            myCryptoKey = strCryptoKey
            Try
                Return CLocalFileConctol.GetDeviceData(strFile, strCryptoKey) IsNot Nothing
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Writes the saved data back (the sequence shown in the SdkLib's progress dialog). After a
        ''' restore that ended well the management info no longer asks for one; False when it did not.
        ''' </summary>
        Public Function Execute() As Boolean
#If Not NOSEQUENCE Then
            Dim sequence As New SdkLib.ComSequence.CSuperRestoreSequence(myLogFolderPath, "SuperRestore.log", myDataFolderPath)
            sequence.Device = CLocalFileConctol.GetDeviceData(myFileName, myCryptoKey)
            sequence.DeviceManagementInfo = Me.DeviceManagementInfo
            Using progress As New SdkLib.Gui.FCommonProgress
                progress.ComExecutable = sequence
                progress.ShowDialog(System.Windows.Forms.Form.ActiveForm)
            End Using
            If Not sequence.ExecuteResult Then
                Return False
            End If
            Me.DeviceManagementInfo = sequence.DeviceManagementInfo
            Me.DeviceManagementInfo.SuperRestoreInfo.Enable = False
            Me.DeviceManagementInfo.SuperRestoreInfo.FileName = ""
#End If
            Return True
        End Function

    End Class
End Namespace
