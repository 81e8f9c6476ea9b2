' Lets the user map columns of the parsed file to the two import items and writes the choice into
' the shared CFileRead's ExportColumn array. LoadData runs each time the panel is shown. It takes
' the reader and the wizard buttons from the parent IWizardMain, then fills the column list, the
' item list and the data preview, and finally shows the current mapping. The Set and Release
' buttons change ExportColumn through clearCol and then call updateColumnItem, which redraws the
' mapping column and enables Next only while every item has a column. The message strings read in
' the Load handler must be in place before LoadData formats any title.
Namespace GUI
    ''' <summary>
    ''' 列設定パネル
    ''' </summary>
    ''' <remarks>
    ''' Maps file columns to the two import items: ExportColumn(0) is the user column and
    ''' ExportColumn(1) the card data column, as SelectRecordPanel and CFileRead.GetExportData read
    ''' them; -1 means not mapped. The controls are those of 121's ColumnSettingPanel.Designer.vb,
    ''' which this project compiles too.
    ''' </remarks>
    Partial Public Class ColumnSettingPanel
        Implements IWizardPanel

        ''' <summary>
        ''' Shared with the wizard; its ExportColumn entries are the state this panel edits and
        ''' later screens read.
        ''' </summary>
        Private m_FileReader As Utility.CFileRead
        ''' <summary>
        ''' Kept so updateColumnItem can enable or disable Next without going back to the main form.
        ''' </summary>
        Private m_NextButton As System.Windows.Forms.Button
        Private m_strListTitle11 As String
        Private m_strListTitle12 As String
        Private m_strListTitle21 As String
        Private m_strImportItem1 As String
        Private m_strImportItem2 As String
        Private m_strListTitle31 As String
        Private m_strListTitle32 As String

        Public Sub New()
            MyBase.New()

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()
        End Sub

        Private Sub ColumnSettingPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' Filled once when the panel loads; LoadData and getColumnTitle use these strings
            ' afterwards, so they must be set first.
            m_strListTitle11 = CResourceUtility.GetResourceMessage("Message.ListTitle11")
            m_strListTitle12 = CResourceUtility.GetResourceMessage("Message.ListTitle12")
            m_strListTitle21 = CResourceUtility.GetResourceMessage("Message.ListTitle21")
            m_strImportItem1 = CResourceUtility.GetResourceMessage("Message.ImportItem1")
            m_strImportItem2 = CResourceUtility.GetResourceMessage("Message.ImportItem2")
            m_strListTitle31 = CResourceUtility.GetResourceMessage("Message.ListTitle31")
            m_strListTitle32 = CResourceUtility.GetResourceMessage("Message.ListTitle32")
        End Sub

        Public Sub LoadData() Implements IWizardPanel.LoadData
            CFormUtility.AddColonMark(New Control() {lblColumns_Acs, lblItems_Acs})
            ' A hidden panel stops here, before ParentForm is cast to IWizardMain or any list is
            ' rebuilt.
            If Not Me.Visible Then
                Return
            End If
            Dim mainForm As IWizardMain = CType(Me.ParentForm, IWizardMain)
            m_FileReader = mainForm.FileRead
            mainForm.WizrardBackButton.Enabled = True
            m_NextButton = mainForm.WizrardNextButton
            m_NextButton.Visible = True
            mainForm.WizrardReadButton.Visible = False

            'ファイルの列
            CGuiUtil.SetListViewStyle2(lstColumns)
            ' Clear drops the columns as well as the items, so repeated LoadData calls do not
            ' stack headers.
            lstColumns.Clear()
            lstColumns.Columns.Add(m_strListTitle11, 124, HorizontalAlignment.Left)
            ' The second column takes the rest of the width, less 5 pixels, so both columns fit
            ' side by side.
            lstColumns.Columns.Add(m_strListTitle12, (lstColumns.Width - 124 - 5), HorizontalAlignment.Left)
            For i As Integer = 0 To m_FileReader.ParsedData.GetUpperBound(0)
                ' The empty sub-item gives every row a SubItems(1), which updateColumnItem writes
                ' the item name into.
                lstColumns.Items.Add(getColumnTitle(i)).SubItems.Add("")
            Next
            If lstColumns.Items.Count > 0 Then
                lstColumns.Items(0).Selected = True
            End If

            '取込項目
            CGuiUtil.SetListViewStyle2(lstItems)
            lstItems.Clear()
            lstItems.Columns.Add(m_strListTitle21, 156, HorizontalAlignment.Left)
            lstItems.Items.Add(m_strImportItem1)
            lstItems.Items.Add(m_strImportItem2)
            lstItems.Items(0).Selected = True

            ' Needs m_NextButton and m_FileReader set above, and every ExportColumn entry must be
            ' -1 or a column index of this file.
            updateList()
            updateColumnItem()
        End Sub

        ''' <summary>
        ''' 列の見出し: ヘッダ行があればその値も表示する
        ''' </summary>
        Private Function getColumnTitle(ByVal col As Integer) As String
            ' HeaderRowNumber is 1-based, so with header row 2 the title shows ParsedData(col, 1).
            ' ListTitle31 is formatted with the 1-based column number and that cell, ListTitle32
            ' with the number alone.
            If m_FileReader.ContainsHeader AndAlso m_FileReader.HeaderRowNumber > 0 Then
                Return String.Format(m_strListTitle31, (col + 1).ToString(), m_FileReader.ParsedData(col, m_FileReader.HeaderRowNumber - 1))
            End If
            Return String.Format(m_strListTitle32, (col + 1).ToString())
        End Function

        ''' <summary>
        ''' ヘッダ行を除いたデータを一覧表示する
        ''' </summary>
        Private Sub updateList()
            CGuiUtil.SetListViewStyle1(lstData)
            With lstData
                .BeginUpdate()
                .Clear()
                ' ParsedData is indexed (column, row), so dimension 0 gives the columns and
                ' dimension 1 the rows.
                For i As Integer = 0 To m_FileReader.ParsedData.GetUpperBound(0)
                    .Columns.Add(getColumnTitle(i), 100, HorizontalAlignment.Left)
                Next
                ' One buffer is reused for every row; the ListViewItem constructor copies the
                ' strings into its own sub-items.
                Dim aItemData(m_FileReader.ParsedData.GetUpperBound(0)) As String
                For j As Integer = 0 To m_FileReader.ParsedData.GetUpperBound(1)
                    ' Skips every row up to and including the header row: with HeaderRowNumber 2,
                    ' rows 0 and 1 are left out.
                    If Not (m_FileReader.ContainsHeader AndAlso j + 1 <= m_FileReader.HeaderRowNumber) Then
                        For k As Integer = 0 To aItemData.Length - 1
                            aItemData(k) = m_FileReader.ParsedData(k, j)
                        Next
                        .Items.Add(New ListViewItem(aItemData))
                    End If
                Next
                .EndUpdate()
            End With
        End Sub

        '「設定」ボタンクリック
        Private Sub btnSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet_Acs.Click
            If lstColumns.SelectedIndices.Count < 1 OrElse lstItems.SelectedIndices.Count < 1 Then
                Exit Sub
            End If
            Dim col As Integer = lstColumns.SelectedIndices(0)
            Dim item As Integer = lstItems.SelectedIndices(0)
            ' 1列は1項目にだけ割り当てる
            clearCol(col)
            m_FileReader.ExportColumn(item) = col
            updateColumnItem()

            '次の列と項目を選択
            If item + 1 < lstItems.Items.Count AndAlso col + 1 < lstColumns.Items.Count Then
                lstColumns.Items(col + 1).Selected = True
                lstItems.Items(item + 1).Selected = True
            End If
        End Sub

        '「解除」ボタンクリック
        Private Sub btnReSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSet_Acs.Click
            If lstColumns.SelectedIndices.Count < 1 Then
                Exit Sub
            End If
            clearCol(lstColumns.SelectedIndices(0))
            updateColumnItem()
        End Sub

        Private Sub clearCol(ByVal colIndex As Integer)
            ' Sets to -1 every item that uses colIndex; a column that is not mapped leaves the
            ' array unchanged.
            For i As Integer = 0 To m_FileReader.ExportColumn.Length - 1
                If m_FileReader.ExportColumn(i) = colIndex Then
                    m_FileReader.ExportColumn(i) = -1
                End If
            Next
        End Sub

        ''' <summary>
        ''' 割り当てを列リストに表示し、全項目が割り当て済みなら[次へ]を有効にする
        ''' </summary>
        Private Sub updateColumnItem()
            ' Blanks all rows first so a column that lost its item no longer shows the old name.
            For Each aListViewItem As ListViewItem In lstColumns.Items
                aListViewItem.SubItems(1).Text = ""
            Next
            Dim allSet As Boolean = True
            For i As Integer = 0 To m_FileReader.ExportColumn.Length - 1
                Dim cIdx As Integer = m_FileReader.ExportColumn(i)
                If cIdx <> -1 Then
                    ' Item i's name is taken from row i of lstItems, so ExportColumn needs no more
                    ' entries than lstItems has rows.
                    lstColumns.Items(cIdx).SubItems(1).Text = lstItems.Items(i).Text
                Else
                    allSet = False
                End If
            Next
            m_NextButton.Enabled = allSet
        End Sub

    End Class
End Namespace
