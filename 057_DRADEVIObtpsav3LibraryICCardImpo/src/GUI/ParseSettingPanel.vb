' A wizard step where the user sets how the loaded text file is split into columns: which
' delimiter characters to use, which quote character, and whether a header row exists and where it
' is. LoadData takes the shared file reader and the wizard buttons from the parent form. updateGui
' then copies the reader's settings into the controls, and updateList fills the preview grid from
' the reader's ParsedData. A delimiter or quote change writes back to the reader, calls
' ParseColumn and redraws the preview. The control handlers are detached while code sets control
' values and reattached afterward, so programmatic changes do not start a reparse.
Imports DRADEVIO.bt.psa.v3.Library.ICCardImportLib.Utility
Imports System.Collections.Specialized

Namespace GUI
    Partial Public Class ParseSettingPanel
        Implements IWizardPanel

        '2010/05/14 項目の追加（CSVの取込設定を拡張する。）Start -------------------------------------------------------------------------------------'
        Private myHeadStartRow As Integer               'ヘッダー行を保持
        '2010/05/14 項目の追加 End ---------------------------------------------------------------------------------------------------------------'

        Private m_FileReader As Utility.CFileRead   'データ取得をおこなうためのコンポーネント
        Private m_NextButton As System.Windows.Forms.Button     'このパネルに関連づけられているウィザードの[次へ]ボタン
        ''' <summary>
        ''' Holds the resource label that is shown as a combo item and also compared against in
        ''' cmbQuotationMark_SelectedIndexChanged to mean no quote; it is filled in the Load
        ''' handler.
        ''' </summary>
        Private m_strNoQuoteChar As String          'テンプレートから受け取った[引用符なし]の表示名を格納する変数
        Private m_strListTitle1 As String           'テンプレートから受け取ったリストのタイトル1を格納する変数
        Private m_strListTitle2 As String           'テンプレートから受け取ったリストのタイトル2を格納する変数

        'UserControl1 はフォーム デザイナによるオートスケールをサポートするために必要です
        Public Sub New()
            MyBase.New()

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Copies the reader's current quote, header and delimiter settings into the controls.
        ''' Handlers are detached first so that setting Checked or Text here does not run
        ''' delimitCheckChanged and reparse the file.
        ''' </summary>
        Private Sub updateGui()
            removeCheckHandler()


            '引用符
            cmbQuotationMark.Items.Clear()
            ' The first combo entry is a single double-quote character.
            cmbQuotationMark.Items.Add("""")
            cmbQuotationMark.Items.Add(m_strNoQuoteChar)
            ' An empty quote character in the reader is shown as the no-quote entry.
            If m_FileReader.QuoteChar.Equals("") = True Then
                cmbQuotationMark.Text = m_strNoQuoteChar
            Else
                cmbQuotationMark.Text = m_FileReader.QuoteChar
            End If
            'ヘッダーは含む？
            chkHeaderStartRow_Acs.Checked = m_FileReader.ContainsHeader

            '@ヘッダー開始行番号(現在値)情報の属性をセット
            updHeaderStartRow.Text = m_FileReader.HeaderRowNumber.ToString()
            ' Depends on the header checkbox value that was just set.
            updateupdHeaderStartRowEnable()

            'ヘッダー開始行番号(最大件数)情報の属性をセット
            lblHeaderStartRow.Text = String.Format("(0-{0})", m_FileReader.ParsedData.GetUpperBound(1).ToString())

            'ヘッダー開始行番号(最小値)(最大値)情報の属性をセット
            updHeaderStartRow.Minimum = 0
            ' Dimension 1 of ParsedData is the row index, so its upper bound is the last row
            ' index; ten parsed rows give a range of 0-9.
            updHeaderStartRow.Maximum = m_FileReader.ParsedData.GetUpperBound(1)
            ' Setting the range may raise ValueChanged, which attaches the handlers again.
            removeCheckHandler()

            '区切り文字群
            chkComma_Acs.Checked = False
            ' All delimiter boxes are cleared first so that only characters present in the
            ' reader's Delimiter end up checked.
            chkTab_Acs.Checked = False
            chkSemicolon_Acs.Checked = False
            chkSpace_Acs.Checked = False
            chkOther_Acs.Checked = False
            Dim chTemp As Char
            ' Each delimiter character maps to one box, and any other character checks Other and
            ' fills the text box. For example, a Delimiter of ",|" checks Comma and Other, with
            ' "|" in the text box. If there are several unrecognised characters, the last one is
            ' the one left in the text box.
            For Each chTemp In m_FileReader.Delimiter
                If chTemp.Equals(Convert.ToChar(vbTab)) Then
                    chkTab_Acs.Checked = True
                ElseIf chTemp.Equals(","c) Then
                    chkComma_Acs.Checked = True
                ElseIf chTemp.Equals(";"c) Then
                    chkSemicolon_Acs.Checked = True
                ElseIf chTemp.Equals(" "c) Then
                    chkSpace_Acs.Checked = True
                Else
                    chkOther_Acs.Checked = True
                    txtDelimiter.Text = chTemp
                End If
            Next
            txtDelimiter.Enabled = (chkOther_Acs.Checked = True)
            ' Reattaches the handlers only after every control reflects the reader.
            addCheckHandler()
        End Sub

        ''' <summary>
        ''' Rebuilds the preview from ParsedData, which is indexed (column, row). The first list
        ''' column is a 1-based row number, followed by one column for each parsed column.
        ''' </summary>
        Private Sub updateList()
            Dim i As Integer
            Dim j As Integer
            Dim iItem As System.Windows.Forms.ListViewItem
            Dim strTemp() As String

            With lstData
                .BeginUpdate()
                .Columns.Clear()
                .Items.Clear()
                .Columns.Add(m_strListTitle1, 80, HorizontalAlignment.Center)
                For i = 0 To m_FileReader.ParsedData.GetUpperBound(0)
                    ' The title comes from the format string m_strListTitle2, with the 1-based
                    ' column index substituted in.
                    .Columns.Add(String.Format(m_strListTitle2, (i + 1).ToString()), 100, HorizontalAlignment.Left)
                Next
                ' One slot per parsed column plus slot 0 for the row number: three columns give an
                ' upper bound of 2, so ReDim strTemp(3) makes four slots.
                ReDim strTemp(m_FileReader.ParsedData.GetUpperBound(0) + 1)
                For j = 0 To m_FileReader.ParsedData.GetUpperBound(1)
                    strTemp(0) = (j + 1).ToString
                    For i = 0 To m_FileReader.ParsedData.GetUpperBound(0)
                        strTemp(i + 1) = m_FileReader.ParsedData(i, j)
                    Next
                    iItem = .Items.Add(New System.Windows.Forms.ListViewItem(strTemp))
                Next

                'ヘッダー行初期位置が0以外ならば設定
                If (Me.myHeadStartRow > 0) Then
                    'ダブルクリックに合わせ0を-1
                    .Items(Me.myHeadStartRow - 1).Selected = True
                Else
                    ' myHeadStartRow is 1-based and items are 0-based, so a value of 3 above
                    ' selects item index 2; with no positive value the first row is selected.
                    .Items(0).Selected = True
                End If
                .EndUpdate()
            End With
            ' Resets the wait cursor that the callers set before reparsing.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Sub

#Region "イベントハンドラ"

        '"ヘッダー行位置設定"チェックボックスチェック
        Private Sub chkHeaderStartRow_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            updateupdHeaderStartRowEnable()
            ' Turning the checkbox off only clears ContainsHeader and leaves HeaderRowNumber as it
            ' was.
            m_FileReader.ContainsHeader = chkHeaderStartRow_Acs.Checked

            If m_FileReader.ContainsHeader = True Then
                ' When the header is switched on while the spinner is at 0 and there are at least
                ' two rows, the header defaults to row 1. Setting Value also raises ValueChanged.
                If updHeaderStartRow.Maximum >= 1 AndAlso updHeaderStartRow.Value = 0 Then
                    updHeaderStartRow.Value = 1
                End If
                m_FileReader.HeaderRowNumber = Decimal.ToInt32(updHeaderStartRow.Value)
            End If
        End Sub

        ''区切り文字群
        ' Tab カンマ セミコロン
        Private Sub delimitCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' Rebuilds the reader's delimiter set from scratch using the current checkbox states,
            ' then reparses and redraws.
            Dim sl As New StringCollection

            Try

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' The panel is disabled during the reparse so that no further input arrives before
                ' the preview is refreshed.
                Me.Enabled = False

                ' Keeps checkbox and text changes made during this handler from calling it again.
                removeCheckHandler()

                txtDelimiter.Enabled = (chkOther_Acs.Checked = True)

                ' Only these four boxes carry a delimiter character in their Tag (set in
                ' LoadData). Other has no Tag and takes its character from the text box instead.
                Dim box(3) As Control
                box(0) = chkTab_Acs
                box(1) = chkComma_Acs
                box(2) = chkSemicolon_Acs
                box(3) = chkSpace_Acs

                Dim c As CheckBox
                For Each c_loopVariable As Control In box
                    c = CType(c_loopVariable, CheckBox)
                    If c.Checked = True Then
                        sl.Add(CChar(Convert.ToChar(c.Tag)))
                    End If
                Next
                '2009/10/15 不具合修正ここから
                If chkOther_Acs.Checked = True Then
                    ' Only the first character of the text box is used, so "ab" gives 'a'. An
                    ' empty box adds nothing.
                    If (Not txtDelimiter.Text Is Nothing) AndAlso txtDelimiter.Text.Length > 0 Then
                        sl.Add(txtDelimiter.Text(0))
                    End If
                End If
                '2009/10/15 不具合修正ここまで
                m_FileReader.ClearDelimitChar()
                For Each del As Char In sl
                    m_FileReader.AddDelimiterChar(del)
                Next

                ' Reparses with the new delimiters before the preview is rebuilt from ParsedData.
                m_FileReader.ParseColumn()
                updateList()
            Catch ex As System.Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Exit Sub inside Catch still runs Finally, so the panel is re-enabled and the
                ' handlers are reattached even after a parse error.
                Exit Sub
            Finally
                Me.Enabled = True
                Me.Cursor = System.Windows.Forms.Cursors.Default

                addCheckHandler()

            End Try

        End Sub

        ''' <summary>
        ''' Called by the wizard when this step becomes active. It binds to the parent form's shared
        ''' reader, then fills the controls, then the preview, and attaches the handlers last so
        ''' that none of this setup triggers a reparse.
        ''' </summary>
        Public Sub LoadData() Implements IWizardPanel.LoadData
            removeCheckHandler()

            'データ準備
            m_FileReader = CType(Me.ParentForm, IWizardMain).FileRead
            m_NextButton = CType(Me.ParentForm, IWizardMain).WizrardNextButton
            ' The back button is disabled while this step is shown.
            CType(Me.ParentForm, IWizardMain).WizrardBackButton.Enabled = False
            m_NextButton.Visible = True
            m_NextButton.Enabled = True
            CType(Me.ParentForm, IWizardMain).WizrardReadButton.Visible = False

            'GUI　の設定
            CGuiUtil.SetListViewStyle1(lstData)

            ' These Tags are read back by delimitCheckChanged to turn checked boxes into delimiter
            ' characters.
            chkTab_Acs.Tag = Convert.ToChar(vbTab)
            chkComma_Acs.Tag = ","c
            chkSemicolon_Acs.Tag = ";"c
            chkSpace_Acs.Tag = " "c
            chkOther_Acs.Tag = Nothing
            updateGui()

            updateList()

            addCheckHandler()

        End Sub

        Private Sub addCheckHandler()
            ' Each AddHandler adds another delegate, so removing first keeps one call per event
            ' even when this method runs repeatedly.
            removeCheckHandler()

            AddHandler chkTab_Acs.CheckedChanged, AddressOf delimitCheckChanged
            AddHandler chkComma_Acs.CheckedChanged, AddressOf delimitCheckChanged
            AddHandler chkSemicolon_Acs.CheckedChanged, AddressOf delimitCheckChanged
            AddHandler chkSpace_Acs.CheckedChanged, AddressOf delimitCheckChanged
            AddHandler chkOther_Acs.CheckedChanged, AddressOf delimitCheckChanged
            AddHandler cmbQuotationMark.SelectedIndexChanged, AddressOf cmbQuotationMark_SelectedIndexChanged
            AddHandler chkHeaderStartRow_Acs.CheckedChanged, AddressOf chkHeaderStartRow_Acs_CheckedChanged
            AddHandler txtDelimiter.TextChanged, AddressOf txtDelimiter_TextChanged
        End Sub

        ''' <summary>
        ''' Removing a handler that is not attached has no effect, so this can be called before any
        ''' handler has been added.
        ''' </summary>
        Private Sub removeCheckHandler()
            RemoveHandler chkTab_Acs.CheckedChanged, AddressOf delimitCheckChanged
            RemoveHandler chkComma_Acs.CheckedChanged, AddressOf delimitCheckChanged
            RemoveHandler chkSemicolon_Acs.CheckedChanged, AddressOf delimitCheckChanged
            RemoveHandler chkSpace_Acs.CheckedChanged, AddressOf delimitCheckChanged
            RemoveHandler chkOther_Acs.CheckedChanged, AddressOf delimitCheckChanged
            RemoveHandler cmbQuotationMark.SelectedIndexChanged, AddressOf cmbQuotationMark_SelectedIndexChanged
            RemoveHandler chkHeaderStartRow_Acs.CheckedChanged, AddressOf chkHeaderStartRow_Acs_CheckedChanged
            RemoveHandler txtDelimiter.TextChanged, AddressOf txtDelimiter_TextChanged
        End Sub

        'updHeaderStartRow値の変更（コントロール矢印クリック・キー入力・コード上からの入力）のイベントハンドラ
        Private Sub updHeaderStartRow_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles updHeaderStartRow.ValueChanged
            ' This handler is bound with Handles, so it stays active even while the others are
            ' detached. It copies the spinner value into the reader on every change, including
            ' changes made by code.
            removeCheckHandler()
            m_FileReader.HeaderRowNumber = Decimal.ToInt32(updHeaderStartRow.Value)
            addCheckHandler()
        End Sub

        'チェック状態にあわせてupdHeaderStartRowの使用可不可を設定する
        Private Sub updateupdHeaderStartRowEnable()
            If chkHeaderStartRow_Acs.Checked = True Then
                updHeaderStartRow.Enabled = True
                updHeaderStartRow.BackColor = System.Drawing.SystemColors.Window
                ' Moves focus to the spinner, which selects its text through the GotFocus handler.
                updHeaderStartRow.Focus()
            Else
                updHeaderStartRow.Enabled = False
                updHeaderStartRow.BackColor = System.Drawing.SystemColors.Control
            End If
        End Sub

        Private Sub cmbQuotationMark_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Choosing the no-quote label clears the reader's quote character. Any other entry
            ' supplies its first character as the quote.
            If cmbQuotationMark.Text.Equals(m_strNoQuoteChar) = True Then
                m_FileReader.QuoteChar = Nothing
            Else
                m_FileReader.QuoteChar = cmbQuotationMark.Text.Chars(0)
            End If

            Try
                removeCheckHandler()
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                Me.Enabled = False

                ' Reparses with the new quote setting and redraws the preview, using the same
                ' disable, wait cursor and reattach pattern as delimitCheckChanged.
                m_FileReader.ParseColumn()
                updateList()

            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Me.Enabled = True
                addCheckHandler()

            End Try

        End Sub

        'updHeaderStartRowがフォーカスを取得したときのイベントハンドラ
        Private Sub updHeaderStartRow_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles updHeaderStartRow.GotFocus
            ' Selects all the text so that typing replaces the old number.
            updHeaderStartRow.Select(0, updHeaderStartRow.Text.Length)
        End Sub

        Private Sub ParseSettingPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            'コンストラクタでリソースから取得すると、空になるため
            m_strNoQuoteChar = CResourceUtility.GetResourceMessage("Message.NoQuote")
            ' These labels are needed by updateGui and updateList.
            m_strListTitle1 = CResourceUtility.GetResourceMessage("Message.ListTitle1")
            m_strListTitle2 = CResourceUtility.GetResourceMessage("Message.ListTitle2")

        End Sub

        'updHeaderStartRow値のバリデート時のイベントハンドラ
        Private Sub updHeaderStartRow_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles updHeaderStartRow.Validated
            ' Clamps typed values back into the 0-to-last-row range.
            If updHeaderStartRow.Value > updHeaderStartRow.Maximum Then
                updHeaderStartRow.Value = updHeaderStartRow.Maximum
            ElseIf updHeaderStartRow.Value < updHeaderStartRow.Minimum Then
                updHeaderStartRow.Value = updHeaderStartRow.Minimum
            End If
        End Sub

        Private Sub txtDelimiter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Editing the text box is handled as a change to the Other delimiter, so the file is
            ' reparsed with the new character.
            delimitCheckChanged(chkOther_Acs, e)
        End Sub

        Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstData.DoubleClick
            ' A double-click with no selected row does nothing.
            If lstData.SelectedIndices.Count < 1 Then
                Exit Sub
            End If
            ' Double-clicking the row that is already the header clears the header; any other row
            ' becomes the header. For example, with the header at 3, double-clicking item index 2
            ' clears it.
            If chkHeaderStartRow_Acs.Checked And updHeaderStartRow.Value = lstData.SelectedIndices(0) + 1 Then
                setHeaderStartRow(False)
            Else
                setHeaderStartRow(True)
            End If
        End Sub

        ''' <summary>
        ''' Sets or clears the header from the selected preview row. True sets that row (index + 1)
        ''' as the header row number, and False unchecks the header box.
        ''' </summary>
        Private Sub setHeaderStartRow(ByVal blnSet As Boolean)
            If lstData.SelectedIndices.Count < 1 Then
                Exit Sub
            End If

            With lstData
                If blnSet = True Then
                    ' The last row cannot be the header: with 5 items, selecting index 4 shows a
                    ' warning and changes nothing.
                    If .Items.Count = .SelectedIndices(0) + 1 Then
                        MessageBox.Show(CResourceUtility.GetResourceMessage("Message.LastRow"), _
                                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        chkHeaderStartRow_Acs.Checked = True
                        updHeaderStartRow.Text = (.SelectedIndices(0) + 1).ToString()
                        m_FileReader.HeaderRowNumber = Decimal.ToInt32(updHeaderStartRow.Value)
                    End If
                Else
                    ' Unchecking raises the header checkbox handler when it is attached, which
                    ' clears ContainsHeader in the reader.
                    chkHeaderStartRow_Acs.Checked = False
                End If
                ' Brings the spinner's enabled state in line with the checkbox after either
                ' branch.
                updateupdHeaderStartRowEnable()
            End With
        End Sub

#End Region


    End Class

End Namespace
