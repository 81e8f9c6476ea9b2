' Shows message boxes and .psa file dialogs. Each message box takes its title from
' CMessage.GetMessageBoxTitle. The ShowConfirm and ShowWarning methods and one ShowError overload
' look up their text by resource ID, while ShowYesNoWarning and the other ShowError take text that
' is already resolved. The file dialogs return the chosen path, or an empty string when the user
' cancels or an exception occurs.
Option Explicit On
Option Strict On

Namespace Library
''' <summary>
''' MessageBox関連ユーティリティークラス
''' </summary>
Public Class CMessageBox

#Region "ShowConfirm"
    ''' <summary>
    ''' メッセージボックスにメッセージを表示する(確認メッセージ表示時)
    ''' </summary>
    ''' <param name="resourceID">リソースから取得するメッセージID</param>
    Public Shared Sub ShowConfirm(ByVal resourceID As String)
        Dim sTitle As String = CMessage.GetMessageBoxTitle()
        Dim sMessage As String = CResourceUtility.GetResourceMessage(resourceID)

        MessageBox.Show(sMessage, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' メッセージボックスにメッセージを表示する(確認メッセージ表示時)
    ''' </summary>
    ''' <param name="resourceID1">リソースから取得するメッセージID1</param>
    ''' <param name="resourceID2">リソースから取得するメッセージID2</param>
    Public Shared Sub ShowConfirm(ByVal resourceID1 As String, ByVal resourceID2 As String)
        Dim sTitle As String = CMessage.GetMessageBoxTitle()
        Dim sMessage1 As String = CResourceUtility.GetResourceMessage(resourceID1)
        Dim sMessage2 As String = CResourceUtility.GetResourceMessage(resourceID2)

        ' The two resource texts are joined with a CRLF, so they appear on separate lines in one
        ' box.
        MessageBox.Show(sMessage1 + vbCrLf + sMessage2, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "ShowWarning"
    ''' <summary>
    ''' MessageBoxの表示
    ''' </summary>
    ''' <param name="resourceID">リソースから取得するメッセージID</param>
    Public Shared Sub ShowWarning(ByVal resourceID As String)
        Dim sTitle As String = CMessage.GetMessageBoxTitle()
        Dim sMessage As String = CResourceUtility.GetResourceMessage(resourceID)

        ' Same lookup as ShowConfirm, but with a warning icon.
        MessageBox.Show(sMessage, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
    ''' <summary>
    ''' メッセージボックスにメッセージを表示する(警告時)
    ''' </summary>
    ''' <param name="sMessage">リソースから取得したMessage</param>
    Public Shared Function ShowYesNoWarning(ByVal sMessage As String) As DialogResult
        Dim sTitle As String = CMessage.GetMessageBoxTitle()

        ' The result is returned so that the caller can branch on Yes or No; Yes is the default
        ' button.
        Return MessageBox.Show(sMessage, sTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
    End Function
#End Region

#Region "ShowError"
    ''' <summary>
    ''' メッセージボックスにメッセージを表示する(エラー時)
    ''' </summary>
    ''' <param name="sMessage">表示するメッセージ</param>
    Public Shared Sub ShowError(ByVal sMessage As String)
        Dim sTitle As String = CMessage.GetMessageBoxTitle()

        ' sMessage is shown as given, with no resource lookup or formatting.
        MessageBox.Show(sMessage, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' メッセージボックスにメッセージを表示する(エラー時)
    ''' </summary>
    ''' <param name="resourceID">リソースから取得するメッセージID</param>
    ''' <param name="arg0">パラメータ展開するメッセージの置換文字列</param>
    Public Shared Sub ShowError(ByVal resourceID As String, ByVal arg0 As String)
        Dim sTitle As String = CMessage.GetMessageBoxTitle()
        Dim sMessage As String = CResourceUtility.GetResourceMessage(resourceID)

        ' The resource text is a format string whose {0} is replaced by arg0. A resource text with
        ' other placeholders or unescaped braces makes String.Format throw FormatException.
        sMessage = String.Format(sMessage, arg0)
        MessageBox.Show(sMessage, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
#End Region

#Region "OpenFileDialog"
    ''' <summary>
    ''' SaveFileDialog
    ''' </summary>
    ''' <param name="fileType">ファイルの種類</param>
    ''' <param name="_parent">親フォーム</param>
    ''' <returns>選ばれたファイルのパス</returns>
    Public Shared Function ShowFileSaveDialog(ByVal fileType As EFileType, ByVal _parent As Form) As String
        Dim dialog As New SaveFileDialog
        Dim filePath As String = ""
        Try
            ' DefaultExt adds .psa when the user types a name without an extension. The filter
            ' text comes from the resources, and the dialog opens in the application's startup
            ' folder.
            dialog.DefaultExt = ".psa"
            dialog.Filter = CResourceUtility.GetResourceMessage("Filterpsa")
            dialog.InitialDirectory = Application.StartupPath
            'ダイアログを表示する
            If dialog.ShowDialog(_parent) = System.Windows.Forms.DialogResult.Cancel Then
                ' Cancel returns an empty string, and the Finally block still disposes the dialog
                ' on this early return.
                Return ""
            End If
            filePath = dialog.FileName
        Catch ex As Exception
        Finally
            dialog.Dispose()
            dialog = Nothing
        End Try
        ' Any exception is caught and dropped, so the caller then gets an empty string and must
        ' treat an empty result as no selection.
        Return filePath
    End Function
    ''' <summary>
    ''' OpenFileDialog
    ''' </summary>
    ''' <param name="fileType">ファイルの種類</param>
    ''' <param name="_parent">親フォーム</param>
    ''' <returns>選ばれたファイルのパス</returns>
    Public Shared Function ShowFileOpenDialog(ByVal fileType As EFileType, ByVal _parent As Form) As String
        ' Same setup and result rules as ShowFileSaveDialog, but this dialog picks a file to open.
        Dim dialog As New OpenFileDialog
        Dim filePath As String = ""
        Try
            dialog.DefaultExt = ".psa"
            dialog.Filter = CResourceUtility.GetResourceMessage("Filterpsa")
            dialog.InitialDirectory = Application.StartupPath
            'ダイアログを表示する
            If dialog.ShowDialog(_parent) = System.Windows.Forms.DialogResult.Cancel Then
                Return ""
            End If
            filePath = dialog.FileName
        Catch ex As Exception
        Finally
            dialog.Dispose()
            dialog = Nothing
        End Try
        Return filePath
    End Function
#End Region
#Region "FileType"
    Public Enum EFileType As Integer
        ACCESSLIMIT
        BACKUP
    End Enum
#End Region


End Class
End Namespace
