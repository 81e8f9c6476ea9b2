' A wizard page that lets the user assign columns of the parsed file to import items. LoadData,
' while the panel is visible, takes the reader, the card type and the Next button from the parent
' IWizardMain form and fills lstColumns, lstItems and the lstData preview. The mapping lives in
' the reader's ExportColumn array: the slot index is the item's row in lstItems and the value is a
' file column index, or -1 when unassigned. The set and reset buttons edit that array, then
' updateColumnItem redraws the column list and enables Next only when every required item is
' assigned.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Library.H10301Import.Utility

Namespace GUI
    Partial Public Class ColumnSettingPanel
        Implements IWizardPanel

        Public Sub New()
            MyBase.New()

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            'InitializeComponent() 呼び出しの後で初期化を追加します。

        End Sub

        '狷挨螟画焚----------------------------------------------------
        Private m_FileReader As CFileRead
        ''' <summary>
        ''' Taken from the parent in LoadData, so updateNextButtonEnable needs LoadData to have run
        ''' first.
        ''' </summary>
        Private m_NextButton As Windows.Forms.Button
        Private m_ReadButton As Windows.Forms.Button
        ''' <summary>
        ''' When positive, updateList selects the preview row at this 1-based position instead of
        ''' the first row.
        ''' </summary>
        Private myHeadStartRow As Integer
        '縺ｨ繧翫≠縺医★霎樊嶌縺九ｉ謖弱＠霎ｼ繧縲・
        Private m_strListTitle11 As String  '"縺ｮ蛻励・莉｣蜈・
        Private m_strListTitle12 As String  '"蜿門・蜈・ｒ蝠・％蜑・
        Private m_strListTitle21 As String  '"蜿門・繝輔ぅ繝ｼ繝ｫ繝芽ｪｭ霎ｼ蜈・ｸ隕ｧ
        Private m_strImportItem1 As String  '"蝮鍋ｷｨ蜿ｷ
        Private m_strImportItem2 As String  '"蝮髮・分繧ｳ繝ｼ繝・
        Private m_strImportItem3 As String  '"蝮蜷・
        Private m_strListTitle31 As String  '"蛻・0}逡ｪ逶ｮ・・0}・・
        Private m_strListTitle32 As String  '"蛻・0}逡ｪ逶ｮ"
        ''' <summary>
        ''' Replaced from the parent in LoadData; it decides how many import items are listed and
        ''' which slots must be mapped.
        ''' </summary>
        Private m_CardType As CConst.HIDCardTypes = CConst.HIDCardTypes.ECardType_H10301

        '蛻晄悄蛹匁凾縺ｮ蜃ｦ逅・
        Private Sub ColumnSettingPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' The captions loaded here are used when LoadData builds the lists.
            m_strListTitle12 = CResourceUtility.GetResourceMessage("Message.ListTitle12")
            m_strListTitle11 = CResourceUtility.GetResourceMessage("Message.ListTitle11")
            m_strListTitle21 = CResourceUtility.GetResourceMessage("Message.ListTitle21")
            m_strImportItem1 = CResourceUtility.GetResourceMessage("Message.ImportItem1")
            m_strImportItem2 = CResourceUtility.GetResourceMessage("Message.ImportItem2")
            m_strImportItem3 = CResourceUtility.GetResourceMessage("Message.ImportItem3")
            m_strListTitle31 = CResourceUtility.GetResourceMessage("Message.ListTitle31")
            m_strListTitle32 = CResourceUtility.GetResourceMessage("Message.ListTitle32")
        End Sub

        ''' <summary>
        ''' The first column has a fixed width of 124 and the second fills the rest less 5; for a
        ''' list 400 wide that gives 271.
        ''' </summary>
        Private Sub initListColumns()
            '蜿門・蜈育國蜿ｷ繧ｵ繝槭Μ
            '縺ｮ蛻励・蜿門・蜈・
            CGuiUtil.SetListViewStyle2(lstColumns)
            lstColumns.Clear()
            lstColumns.Columns.Add(m_strListTitle11, 124, HorizontalAlignment.Left)
            lstColumns.Columns.Add(m_strListTitle12, (lstColumns.Width - 124 - 5), HorizontalAlignment.Left)
        End Sub

        ''' <summary>
        ''' Row order here must match the ExportColumn slots: for H10302 the second item is left
        ''' out, so the third item moves to row 1 and slot 1.
        ''' </summary>
        Private Sub initListItems()
            '譌ｩ迴ｾ襍ｷ
            '縺ｯ縺・ｼ狗岾
            CGuiUtil.SetListViewStyle2(lstItems)
            lstItems.Columns.Add(m_strListTitle21, 156, HorizontalAlignment.Left)
            Dim aListViewItem As Windows.Forms.ListViewItem
            aListViewItem = lstItems.Items.Add(m_strImportItem1)
            aListViewItem.BackColor = System.Drawing.Color.White
            If (m_CardType <> CConst.HIDCardTypes.ECardType_H10302) Then
                aListViewItem = lstItems.Items.Add(m_strImportItem2)
                aListViewItem.BackColor = System.Drawing.Color.White
            End If
            aListViewItem = lstItems.Items.Add(m_strImportItem3)
            aListViewItem.BackColor = System.Drawing.Color.White
            '譌ｩ迴ｾ螳・
            If lstItems.Items.Count > 0 Then
                lstItems.Items(0).Selected = True
            End If
        End Sub

        ''' <summary>
        ''' Fills lstColumns with one row per file column and an empty subitem that later shows the
        ''' assigned item.
        ''' </summary>
        Private Sub initListData()
            CGuiUtil.SetListViewStyle1(lstData)
            lstColumns.Items.Clear()
            Dim aListViewItem As Windows.Forms.ListViewItem
            '桯諤昜ｻ倥″縺ｮ蝣ｴ蜷・
            Dim i As Integer
            ' HeaderRowNumber is 1-based; with value 2, column index 0 is captioned from
            ' ParsedData(0, 1), and the caption number is the index plus one.
            If m_FileReader.ContainsHeader = True AndAlso m_FileReader.HeaderRowNumber > 0 Then
                For i = 0 To m_FileReader.ParsedData.GetUpperBound(0)
                    aListViewItem = lstColumns.Items.Add(String.Format(m_strListTitle31, (i + 1).ToString(), _
                                                                       m_FileReader.ParsedData(i, m_FileReader.HeaderRowNumber - 1)))
                    aListViewItem.SubItems.Add("")
                    aListViewItem.BackColor = System.Drawing.Color.White
                Next
            Else
                For i = 0 To m_FileReader.ParsedData.GetUpperBound(0)
                    aListViewItem = lstColumns.Items.Add(String.Format(m_strListTitle32, (i + 1)))
                    aListViewItem.SubItems.Add("")
                    aListViewItem.BackColor = System.Drawing.Color.White
                Next
            End If
            If lstColumns.Items.Count > 0 Then
                lstColumns.Items(0).Selected = True
            End If
        End Sub

        Private Sub updateListData()
        End Sub

        '
        '「設定」ボタンクリック
        '
        Private Sub btnSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet_Acs.Click
            ' Nothing happens unless both lists have a selection.
            If lstColumns.SelectedIndices.Count < 1 Or lstItems.SelectedIndices.Count < 1 Then
                Exit Sub
            End If
            Dim aSelectedColumnIndex As Integer
            Dim aSelectedItemIndex As Integer
            aSelectedColumnIndex = lstColumns.SelectedIndices(0)
            aSelectedItemIndex = lstItems.SelectedIndices(0)

            ' Clearing first keeps each file column on at most one item; the assignment then
            ' overwrites the item's slot, so its old column is freed too. For example, item 0 on
            ' column 3 set to column 5 releases whichever item held 5 and stores 5 in slot 0.
            ClearCol(aSelectedColumnIndex)

            m_FileReader.ExportColumn(aSelectedItemIndex) = aSelectedColumnIndex
            updateColumnItem()
            updateCursol()
        End Sub

        '
        '「解除」ボタンクリック
        '
        Private Sub btnReSet_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSet_Acs.Click
            ' The guard still wants an item selected, though only the selected column is released.
            If lstColumns.SelectedIndices.Count < 1 Or lstItems.SelectedIndices.Count < 1 Then
                Exit Sub
            End If
            Dim aSelectedColumnIndex As Integer
            aSelectedColumnIndex = lstColumns.SelectedIndices(0)

            ClearCol(aSelectedColumnIndex)
            updateColumnItem()
            updateCursol()
        End Sub

        '
        ' 引数のindexを持っているObjectをクリアする
        '
        Private Sub ClearCol(ByVal colIndex As Integer)
            ' Stops at the first slot holding the column; because setting always clears first, no
            ' other slot can hold it.
            Dim preIndex As Integer = -1
            Dim loopCounter As Integer
            For loopCounter = 0 To m_FileReader.ExportColumn.Length - 1
                If (m_FileReader.ExportColumn(loopCounter) = colIndex) Then
                    preIndex = loopCounter
                    Exit For
                End If
            Next
            If preIndex <> -1 Then
                m_FileReader.ExportColumn(preIndex) = -1
            End If
        End Sub

        '
        '繝ｪ繧ｹ繝医が繝悶ず繧ｧ繧ｯ繝医・譖ｴ譁ｰ
        '
        Private Sub updateColumnItem()
            ' 迴ｾ蝨ｨ縺ｮ蜑雁ｽ捺ュ蝣ｱ繧貞挨繝ｪ繧ｹ繝医・蛻・ｋ
            Dim cIdx As Integer
            '讀懈渊蛻励Μ繧ｻ繝・ヨ
            Dim aListViewItem As Windows.Forms.ListViewItem
            ' All assignment texts are blanked, then rebuilt from the mapping, using the lstItems
            ' text at the same index as each slot.
            For Each aListViewItem In lstColumns.Items
                aListViewItem.SubItems(1).Text = ""
            Next
            '謖ｨ蜍輔Μ繧ｹ繝医↓蜿肴丐
            Dim i As Integer
            For i = 0 To m_FileReader.ExportColumn.Length - 1
                cIdx = m_FileReader.ExportColumn(i)
                If cIdx <> -1 Then
                    lstColumns.Items(cIdx).SubItems(1).Text = lstItems.Items(i).Text
                End If
            Next
            updateNextButtonEnable()
        End Sub

        ''' <summary>
        ''' Moves both selections one row down together, but only when both lists have a next row;
        ''' at the last item nothing moves.
        ''' </summary>
        Private Sub updateCursol()
            If lstColumns.SelectedIndices.Count < 1 Or lstItems.SelectedIndices.Count < 1 Then
                Exit Sub
            End If
            Dim aSelectedColumnIndex As Integer
            Dim aSelectedItemIndex As Integer
            aSelectedColumnIndex = lstColumns.SelectedIndices(0)
            aSelectedItemIndex = lstItems.SelectedIndices(0)

            '異牙向繧貞・縺・ｈ縺・
            If (aSelectedItemIndex + 1 < lstItems.Items.Count AndAlso aSelectedColumnIndex + 1 < lstColumns.Items.Count) Then
                lstColumns.Items.Item(aSelectedColumnIndex + 1).Selected = True
                lstColumns.Items.Item(aSelectedColumnIndex + 1).Focused = True

                lstItems.Items.Item(aSelectedItemIndex + 1).Selected = True
                lstItems.Items.Item(aSelectedItemIndex + 1).Focused = True

            End If
        End Sub
        '
        'lstData縺ｫ隧ｲ蠖難S逡ｪ蜿ｷ縲√ず繝ｧ繝悶さ繝ｼ繝峨√び蜷肴ュ蝣ｱ繧定ｨｭ螳・
        '
        Private Sub updateList()
            ' Rebuilds the lstData preview: one list column per file column (width 150 with header
            ' captions, 100 otherwise) and one row per data row.
            Dim aItemData As String()
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            With lstData
                .BeginUpdate()
                .Columns.Clear()
                '蛻玲ｧ区・
                If m_FileReader.ContainsHeader = True AndAlso m_FileReader.HeaderRowNumber > 0 Then
                    For i = 0 To m_FileReader.ParsedData.GetUpperBound(0)
                        .Columns.Add(String.Format(m_strListTitle31, (i + 1).ToString(), _
                                                   m_FileReader.ParsedData(i, m_FileReader.HeaderRowNumber - 1)), 150, HorizontalAlignment.Left)
                    Next
                Else
                    For i = 0 To m_FileReader.ParsedData.GetUpperBound(0)
                        .Columns.Add(String.Format(m_strListTitle32, (i + 1).ToString()), 100, HorizontalAlignment.Left)
                    Next
                End If
                ' The buffer gets one entry per file column and is refilled for each row.
                ReDim aItemData(m_FileReader.ParsedData.GetUpperBound(0))
                For j = 0 To m_FileReader.ParsedData.GetUpperBound(1)
                    '一行づつ作成
                    If m_FileReader.ContainsHeader = True AndAlso j + 1 <= m_FileReader.HeaderRowNumber Then
                        '隕句・縺礼ｷｨ髮・ｸ崎ｦ√・蝣ｴ蜷・Hレコード、またはヘッダ部)
                    Else
                        For k = 0 To m_FileReader.ParsedData.GetUpperBound(0)
                            aItemData(k) = m_FileReader.ParsedData(k, j)
                        Next
                        .Items.Add(New ListViewItem(aItemData))
                    End If
                Next
                If myHeadStartRow > 0 Then
                    ' The index counts preview rows only, which already exclude the skipped header
                    ' rows.
                    .Items(myHeadStartRow - 1).Selected = True
                ElseIf .Items.Count > 0 Then
                    .Items(0).Selected = True
                End If
                .EndUpdate()
            End With
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Sub
        '
        '繝代ロ繝ｫ縺瑚｡ｨ遉ｺ蠖｢雍・蜷・
        '
        Private Sub ColumnSettingPanel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
            '繧ｳ繝ｳ繝医Ο繝ｼ繝ｫ縺ｮ陦ｨ遉ｺ蠖｢雍・□縺九ｉ菴輔ｒ蜃ｦ逅・＠縺ｾ縺吶°・・
        End Sub

        Public Sub LoadData() Implements IWizardPanel.LoadData
            ' The two labels get their colon marks even when the panel is hidden.
            Dim ctrs(1) As Control
            ctrs(0) = lblColumns_Acs
            ctrs(1) = lblItems_Acs
            CFormUtility.AddColonMark(ctrs)
            If Me.Visible() Then
                ' The parent form must implement IWizardMain, or CType throws.
                m_FileReader = CType(Me.ParentForm, IWizardMain).FileRead
                CType(Me.ParentForm, IWizardMain).WizrardBackButton.Enabled = True

                m_NextButton = CType(Me.ParentForm, IWizardMain).WizrardNextButton
                m_NextButton.Visible = True
                CType(Me.ParentForm, IWizardMain).WizrardReadButton.Visible = False
                m_CardType = CType(Me.ParentForm, IWizardMain).CardType
                ' The order matters: the card type is set before initListItems, the reader before
                ' initListData and updateList, and updateColumnItem runs last to show existing
                ' mappings and set Next.
                initListColumns()
                initListItems()
                initListData()
                updateListData()
                updateList()
                updateColumnItem()
            End If
        End Sub

        ''' <summary>
        ''' H10302 has two import items, so slots 0 and 1 must be mapped; other card types need
        ''' slots 0 to 2. ExportColumn must have at least that many entries.
        ''' </summary>
        Private Sub updateNextButtonEnable()
            If (m_CardType = CConst.HIDCardTypes.ECardType_H10302) Then
                If (m_FileReader.ExportColumn(0) = -1 OrElse _
                    m_FileReader.ExportColumn(1) = -1) Then
                    m_NextButton.Enabled = False
                Else
                    m_NextButton.Enabled = True
                End If
            Else
                If (m_FileReader.ExportColumn(0) = -1 OrElse _
                    m_FileReader.ExportColumn(1) = -1 OrElse _
                    m_FileReader.ExportColumn(2) = -1) Then
                    m_NextButton.Enabled = False
                Else
                    m_NextButton.Enabled = True
                End If
            End If
        End Sub

    End Class
End Namespace
