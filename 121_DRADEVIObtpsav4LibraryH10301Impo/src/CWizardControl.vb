' Lets the user pick a data file, parses it with CFileRead and shows the FWizardMain dialog. The
' dialog receives the parsed reader, the registered data, the data length and the card type. Only
' when the dialog closes with OK does Execute store the reader's export data for that card type in
' m_Result. Callers read m_Result through GetResultArray, so Execute must run first; until a run
' ends with OK the result is Nothing.
Imports DRADEVIO.bt.psa.v4.Library.H10301Import.GUI
Imports DRADEVIO.bt.psa.v4.Library.H10301Import.Utility


Public Class CWizardControl

    Private m_Parent As System.Windows.Forms.Form       '縺雁燕
    Private m_Result As String(,)                       '邨先棡謨ｰ邨・
    Private m_RegisteredDatas As String(,)
    Private m_DataLength As Integer = 0

    ''' <summary>
    ''' 繧ｳ繝ｳ繧ｹ繝医Λ繧ｯ繧ｿ
    ''' </summary>
    Public Sub New(ByVal registeredDatas As String(,), ByVal checkDataLength As Integer)
        ' Both values are only handed on to the wizard form in Execute and are not checked here.
        m_RegisteredDatas = registeredDatas
        m_DataLength = checkDataLength
    End Sub
    ''' <summary>
    ''' Being private, this constructor forces callers to supply the registered data and the length.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' 蜻ｼ蜃ｺ蜿ｯ閭ｽ縺ｧ縺吶>
    ''' </summary>
    Public Sub Execute(Optional ByVal eHidCardtype As CConst.HIDCardTypes = CConst.HIDCardTypes.ECardType_H10301)
        Dim aFileName As String
        ' GetFileName returns "" when the dialog is cancelled or throws, so the file is not read
        ' and m_Result keeps its earlier value.
        aFileName = GetFileName()
        If aFileName IsNot Nothing Then
            If "".Equals(aFileName) Then
                Exit Sub
            End If
            Dim aFileRead As New CFileRead(aFileName)
            Dim fRow As Integer
            ' The reader is parsed before the form gets it, so wizard panels such as
            ' ColumnSettingPanel find ParsedData already filled.
            aFileRead.ParseLine()
            aFileRead.ParseColumn()
            Dim frmWizardMain As New FWizardMain
            Try
                With frmWizardMain
                    .StartPosition = FormStartPosition.CenterParent
                    .FileRead = aFileRead
                    .RegisteredUserList = m_RegisteredDatas
                    .DataLength = m_DataLength
                    .ShowInTaskbar = False
                    .CardType = eHidCardtype
                    If .ShowDialog() = DialogResult.OK Then
                        ' Export data comes from the same reader given to the form, so column
                        ' choices recorded on it during the wizard shape the result.
                        m_Result = aFileRead.GetExportData(eHidCardtype) '縺九・蝨ｰ轤ｹ縺ｫ謗夐俣謗懊↑謖ｨ蜍輔・蜑翫＊
                        If m_Result Is Nothing = False Then
                            For fRow = 0 To m_Result.GetUpperBound(1)
                            Next
                        End If
                    End If
                    Exit Sub
                End With
            Catch ex As Exception
                ' Any exception from the wizard or the export is swallowed here, but Finally still
                ' disposes the form.
                Exit Sub
            Finally
                frmWizardMain.Dispose()
            End Try
        End If
    End Sub

    Public Function GetResultArray() As String(,)
        ' Returns the stored array itself, or Nothing if no Execute has yet finished with OK.
        GetResultArray = m_Result
    End Function

    '
    ' 繝輔ぃ繧､繝ｫ蜷阪・蜿門ｾ・
    '
    Private Function GetFileName() As String
        Dim aOpenFileDialog As New OpenFileDialog
        Try
            aOpenFileDialog.DefaultExt = "csv"
            ' The filter string comes from getFilter, which joins three resource entries.
            aOpenFileDialog.Filter = getFilter()

            If m_Parent Is Nothing Then
                If aOpenFileDialog.ShowDialog() = DialogResult.Cancel Then
                    GetFileName = ""
                    Exit Function
                End If
            Else
                If aOpenFileDialog.ShowDialog() = DialogResult.Cancel Then
                    GetFileName = ""
                    Exit Function
                End If
            End If

            GetFileName = aOpenFileDialog.FileName
            Exit Function
        Catch ex As Exception
            GetFileName = ""
            Exit Function
        Finally
            aOpenFileDialog.Dispose()
            aOpenFileDialog = Nothing
        End Try
    End Function


    ''' <summary>
    ''' The three resource texts are joined with "|", so each must itself be a description|pattern
    ''' pair for OpenFileDialog to accept the combined filter.
    ''' </summary>
    Private Shared Function getFilter() As String
        Dim filter As String = ""

        filter = filter + CResourceUtility.GetResourceMessage("Message.OpenFileFilter_TAB")
        filter = filter + "|" + CResourceUtility.GetResourceMessage("Message.OpenFileFilter_CSV")
        filter = filter + "|" + CResourceUtility.GetResourceMessage("Message.OpenFileFilter_ALL")

        getFilter = filter

    End Function

End Class
