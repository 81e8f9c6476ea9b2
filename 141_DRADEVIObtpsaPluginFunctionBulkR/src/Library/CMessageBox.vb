' Wraps Windows Forms message boxes and file dialogs so that every one uses the title from
' CMessage.GetMessageBoxTitle. Methods taking a resource ID look the text up through
' CResourceUtility, while methods taking sMessage show the given text as it is. The dialog methods
' return the chosen path, or an empty string on Cancel or failure.
Namespace Library
    Public Class CMessageBox
        Enum EFileType
            ACCESSLIMIT = 0
            BACKUP
        End Enum


        ''' <summary>
        ''' Blocks until the user closes the modal box.
        ''' </summary>
        Public Shared Sub ShowConfirm(ByVal resourceID As String)
            Dim wizardTitle As String = CMessage.GetMessageBoxTitle()
            Dim Message As String = CResourceUtility.GetResourceMessage(resourceID)
            System.Windows.Forms.MessageBox.Show(Message, wizardTitle, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End Sub

        Public Shared Sub ShowConfirm(ByVal resourceID1 As String, ByVal resourceID2 As String)
            Dim wizardTitle As String = CMessage.GetMessageBoxTitle()
            Dim Message1 As String = CResourceUtility.GetResourceMessage(resourceID1)
            Dim Message2 As String = CResourceUtility.GetResourceMessage(resourceID2)
            ' The two resource texts are shown on separate lines, joined by vbNewLine.
            System.Windows.Forms.MessageBox.Show(Message1 + vbNewLine + Message2, wizardTitle, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End Sub

        ' MessageBox(Warning)
        Public Shared Sub ShowWarning(ByVal resourceID As String)
            Dim wizardTitle As String = CMessage.GetMessageBoxTitle()
            Dim Message As String = CResourceUtility.GetResourceMessage(resourceID)
            System.Windows.Forms.MessageBox.Show(Message, wizardTitle, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
        End Sub

        Public Shared Function ShowYesNoWarning(ByVal sMessage As String) As Windows.Forms.DialogResult
            Dim wizardTitle As String = CMessage.GetMessageBoxTitle()
            ' Button1 (Yes) is the default, so pressing Enter answers Yes; the caller gets
            ' DialogResult.Yes or DialogResult.No.
            Return System.Windows.Forms.MessageBox.Show(sMessage, wizardTitle, Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1)
        End Function

        ' MessageBox(Error)
        Public Shared Sub ShowError(ByVal sMessage As String)
            Dim wizardTitle As String = CMessage.GetMessageBoxTitle()
            System.Windows.Forms.MessageBox.Show(sMessage, wizardTitle, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Sub

        Public Shared Sub ShowError(ByVal resourceID As String, ByVal arg0 As String)
            Dim wizardTitle As String = CMessage.GetMessageBoxTitle()
            Dim Message As String = CResourceUtility.GetResourceMessage(resourceID)
            ' The resource text is used as a format string with {0} filled by arg0. A resource
            ' text with a placeholder index above 0 makes String.Format throw FormatException.
            Message = String.Format(Message, arg0)
            System.Windows.Forms.MessageBox.Show(Message, wizardTitle, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Sub

        Public Shared Function ShowYesNoConfirmation(ByVal sMessage As String) As Windows.Forms.DialogResult
            Dim wizardTitle As String = CMessage.GetMessageBoxTitle()
            ' Same Yes-by-default behavior as ShowYesNoWarning, but with the question icon.
            Return Windows.Forms.MessageBox.Show(sMessage, wizardTitle, Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, Windows.Forms.MessageBoxDefaultButton.Button1)
        End Function

        Public Shared Function ShowFileSaveDialog(ByVal fileType As EFileType, ByVal _parent As System.Windows.Forms.Form) As String
            ' Shows a save dialog filtered by the "Filterpsa" resource text and starting in the
            ' application's startup folder. The path is returned without the file being opened or
            ' written here.
            Dim openFileDialog As New Windows.Forms.SaveFileDialog
            Dim selectedFile As String = ""
            ' A failure shows an error message and returns an empty string, the same as Cancel.
            Try
                ' initialize
                openFileDialog.DefaultExt = ".psa"
                ' A filter text that is not in description|pattern form makes this setter throw
                ' ArgumentException. The Catch turns that into an error box and an empty result.
                openFileDialog.Filter = CResourceUtility.GetResourceMessage("Filterpsa")
                openFileDialog.InitialDirectory = Windows.Forms.Application.StartupPath

                ' Returning here still runs Finally, so the dialog is disposed on Cancel too.
                If openFileDialog.ShowDialog(_parent) = Windows.Forms.DialogResult.Cancel Then
                    Return ""
                End If

                ' post process
                selectedFile = openFileDialog.FileName
            Catch ex As Exception
                ShowError(ex.Message)
            Finally
                ' Dispose runs on every path, including Cancel and errors.
                openFileDialog.Dispose()
                openFileDialog = Nothing
            End Try
            Return selectedFile
        End Function


        Public Shared Function ShowFileOpenDialog(ByVal fileType As EFileType, ByVal _parent As System.Windows.Forms.Form) As String
            ' Same flow as ShowFileSaveDialog but with an open dialog, which by default accepts
            ' only a file that exists.
            Dim openFileDialog As New Windows.Forms.OpenFileDialog
            Dim selectedFile As String = ""
            Try
                ' initialize
                openFileDialog.DefaultExt = ".psa"
                openFileDialog.Filter = CResourceUtility.GetResourceMessage("Filterpsa")
                openFileDialog.InitialDirectory = Windows.Forms.Application.StartupPath

                If openFileDialog.ShowDialog(_parent) = Windows.Forms.DialogResult.Cancel Then
                    Return ""
                End If

                ' post process
                selectedFile = openFileDialog.FileName
            Catch ex As Exception
                ' An exception is shown as an error box with the raw exception text, and the
                ' method then returns an empty string, which the caller cannot tell apart from
                ' Cancel.
                ShowError(ex.Message)
            Finally
                openFileDialog.Dispose()
                openFileDialog = Nothing
            End Try
            Return selectedFile
        End Function

    End Class
End Namespace
