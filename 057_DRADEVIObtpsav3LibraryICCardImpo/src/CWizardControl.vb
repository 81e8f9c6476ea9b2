' Lets the user pick a file, parses it with CFileRead, runs the FWizardMain import wizard over it
' and keeps the exported array for the caller. Execute drives the whole flow and stores the result
' in m_Result, which GetResultArray returns, so Execute must run first. The parameterless
' constructor is private, so callers must supply the registered data and check length that every
' wizard run receives.
Imports DRADEVIO.bt.psa.v3.Library.ICCardImportLib.GUI
Imports DRADEVIO.bt.psa.v3.Library.ICCardImportLib.Utility

''' <summary>
''' データインポートウィザードの呼び出し、終了後のユーザ情報の取得を行う
''' </summary>
''' <remarks></remarks>
Public Class CWizardControl

    ''' <summary>
    ''' 親となるWindows Form
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Parent As System.Windows.Forms.Form

    ''' <summary>
    ''' インポートされたデータ配列
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Result As String(,)

    ''' <summary>
    ''' 登録済みユーザリスト
    ''' </summary>
    ''' <remarks></remarks>
    Private m_RegisteredDatas As String(,)

    ''' <summary>
    ''' チェックする列のデータ
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DataLength As Integer = 0

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub New()
        ' 処理なし
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="registeredDatas">登録済みユーザリスト</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal registeredDatas As String(,), ByVal checkDataLength As Integer)
        ' Both values are stored unchanged and handed to the wizard on each Execute call.
        m_RegisteredDatas = registeredDatas
        m_DataLength = checkDataLength
    End Sub

    ''' <summary>
    ''' データインポートウィザードを実行
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute()
        Dim fileName As String
        Dim fRead As CFileRead
        Dim n As Integer
        ' ファイル選択
        fileName = Me.GetFileName
        ' GetFileName returns an empty string on cancel or error, so both checks mean no file was
        ' chosen and nothing else happens.
        If fileName Is Nothing Then
            Exit Sub
        ElseIf "".Equals(fileName) Then
            Exit Sub
        End If

        ' ファイル読み込み
        fRead = New CFileRead(fileName)
        ' A return of 10 shows the FailedFileUsing message and 20 shows FailedDataLoad; any other
        ' value goes on to column parsing.
        n = fRead.ParseLine
        If (n = 10) Then
            MessageBox.Show(CResourceUtility.GetResourceMessage("Message.FailedFileUsing"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        ElseIf (n = 20) Then
            MessageBox.Show(CResourceUtility.GetResourceMessage("Message.FailedDataLoad"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Column parsing runs only after line parsing has succeeded, and before the wizard
        ' receives the reader.
        fRead.ParseColumn()

        'データインポートウィザードを表示
        Using fm As FWizardMain = New FWizardMain
            Try
                fm.StartPosition = FormStartPosition.CenterParent
                ' The wizard gets this same reader instance, and after OK the result is read back
                ' from fRead, not from the form.
                fm.FileRead = fRead
                fm.RegisteredUserList = m_RegisteredDatas
                fm.DataLength = m_DataLength
                fm.ShowInTaskbar = False
                ' m_Result changes on OK, and an error clears it; cancelling keeps whatever an
                ' earlier run left there.
                If fm.ShowDialog() = DialogResult.OK Then
                    ' CSVファイル結果を取得
                    m_Result = fRead.GetExportData
                    If m_Result IsNot Nothing Then
                        For i As Integer = 0 To m_Result.GetUpperBound(1)
                        Next
                    End If
                End If
            Catch ex As Exception
                ' Any exception while the wizard is shown leaves no result, so GetResultArray
                ' returns Nothing afterwards.
                m_Result = Nothing
                MessageBox.Show(CResourceUtility.GetResourceMessage("Message.FailedDataLoad"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' インポートした配列を取得する
    ''' </summary>
    ''' <returns>文字列配列</returns>
    ''' <remarks></remarks>
    Public Function GetResultArray() As String(,)
        ' Returns Nothing until an Execute run has ended with OK, and again after a run that
        ' failed with an exception.
        Return m_Result
    End Function

    ''' <summary>
    ''' ファイル選択を行い選択したファイルパスを返す
    ''' </summary>
    ''' <returns>選択されたファイルパス</returns>
    ''' <remarks></remarks>
    Private Function GetFileName() As String
        Dim ofd As OpenFileDialog
        ofd = New OpenFileDialog
        Try
            ' ------------------------------------------------
            ' ファイル選択ダイアログの表示
            ' ------------------------------------------------
            ofd.DefaultExt = "csv"
            ' The filter string comes from three resource entries joined by "|", the separator
            ' that OpenFileDialog.Filter uses.
            ofd.Filter = Me.getFilter

            If m_Parent Is Nothing Then
                If ofd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Return ""
                End If
            Else
                If ofd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Return ""
                End If
            End If
            ' Only reached when the dialog closes with something other than Cancel.
            Return ofd.FileName

        Catch ex As Exception
            Return ""
        Finally
            ' Finally runs even after the Return statements in Try or Catch, so the dialog is
            ' disposed on every path.
            ofd.Dispose()
            ofd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' フィルタを取得する
    ''' </summary>
    ''' <returns>フィルタ</returns>
    ''' <remarks></remarks>
    Private Shared Function getFilter() As String
        ' Joins the TAB, CSV and ALL filter entries in that order.
        Dim filter As String = ""
        filter &= CResourceUtility.GetResourceMessage("Message.OpenFileFilter_TAB")
        filter &= "|" & CResourceUtility.GetResourceMessage("Message.OpenFileFilter_CSV")
        filter &= "|" & CResourceUtility.GetResourceMessage("Message.OpenFileFilter_ALL")
        Return filter
    End Function

End Class
