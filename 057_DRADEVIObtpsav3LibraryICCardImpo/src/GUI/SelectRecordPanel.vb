' Lists the records parsed from an import file and lets the user choose which rows to mark for
' export before reading. LoadData is the IWizardPanel entry point. It takes the shared file
' reader, the wizard buttons, the registered user and card lists and the expected card data length
' from the parent form, then builds the list. Building the list records registered, duplicated and
' length-error rows in three row-index lists. The select, unselect and double-click handlers check
' those lists before changing the reader's per-row ExportRow flag. After each change, the Read,
' Select and Unselect buttons are enabled or disabled from the export count and the current
' selection.
Imports DRADEVIO.bt.psa.v3.Library.ICCardImportLib.Utility
Imports System.Collections
Imports System.Windows.Forms
Imports System.Collections.Specialized

Namespace GUI
    Public Class SelectRecordPanel
        Implements IWizardPanel

        ''' <summary>
        ''' 1-based position of the list item selected first after the list is built; zero or less
        ''' selects the first item.
        ''' </summary>
        Private myHeadStartRow As Integer
        Private m_FileReader As CFileRead
        Private m_NextButton As System.Windows.Forms.Button
        Private m_ReadButton As System.Windows.Forms.Button

        Private m_strSelectMark As String
        Private m_strListTitle41 As String
        Private m_strListTitle42 As String
        Private m_strListTitle43 As String
        Private m_strDuplicated As String
        Private m_strRegistered As String
        Private m_strError As String

        ''' <summary>
        ''' Only rows whose user value appears in this list are shown at all.
        ''' </summary>
        Private m_RegisteredUserName As StringCollection
        ''' <summary>
        ''' Matched against each row's upper-cased card data to flag the row as registered.
        ''' </summary>
        Private m_RegisteredCardData As StringCollection
        ''' <summary>
        ''' These three lists hold row indexes into the reader's parsed data, the same values kept
        ''' in each ListViewItem.Tag, and are rebuilt on every list build; the selection handlers
        ''' refuse rows found in any of them.
        ''' </summary>
        Private m_RegisteredRow As ArrayList
        ''' <summary>
        ''' Holds both rows of each repeated card value; a value seen three times adds its middle
        ''' row twice, which the Contains checks tolerate.
        ''' </summary>
        Private m_DuplicatedRow As ArrayList
        Private m_LengthErrorRow As ArrayList

        ''' <summary>
        ''' Zero or less skips the length check; 256 means at most 256 ASCII bytes, 512 at most 512
        ''' hex-decoded bytes, Integer.MaxValue any length, and any other value an exact hex-decoded
        ''' byte count.
        ''' </summary>
        Private m_DataLength As Integer

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Loads the localized column titles and status texts once, for later use as list headers
        ''' and first-column marks.
        ''' </summary>
        Private Sub ParseSettingPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

            '==== 2016/09/20 メッセージ多言語対応 START
            Me.m_strSelectMark = CResourceUtility.GetResourceMessage("Message.SelectMark")
            Me.m_strListTitle41 = CResourceUtility.GetResourceMessage("Message.ListTitle41")
            Me.m_strListTitle42 = CResourceUtility.GetResourceMessage("Message.ListTitle42")
            Me.m_strListTitle43 = CResourceUtility.GetResourceMessage("Message.ListTitle43")
            Me.m_strDuplicated = CResourceUtility.GetResourceMessage("Message.Duplicated")
            Me.m_strRegistered = CResourceUtility.GetResourceMessage("Message.Registered")
            Me.m_strError = CResourceUtility.GetResourceMessage("Message.Error")
            '==== 2016/09/20 メッセージ多言語対応 END
        End Sub

        'Data表示
        Private Sub updateList()
            Dim strUserName As String
            Dim strCardData As String

            ' Rebuilds the status lists, adds one item per listable row, and selects an initial
            ' item; the first column shows the export mark or a status text.
            With lstData
                Dim i As Integer
                Dim strLine(2) As String
                Dim itmLine As ListViewItem
                .BeginUpdate()

                '項目を定義
                .Columns.Add(m_strListTitle41, 80, HorizontalAlignment.Left)
                ' The next column fills the width left after these two (80 + 140 = 220), minus 20
                ' for the vertical scroll bar; a 600-pixel list gets a 360-pixel column.
                .Columns.Add(m_strListTitle42, 140, HorizontalAlignment.Left)
                '移行データ表示リストをスクロールしたとき、横スクロールが発生しないよう、スクロール幅を考慮したサイズに変更
                .Columns.Add(m_strListTitle43, .Width - 220 - 20, HorizontalAlignment.Left)

                Dim lstDataCount As Integer
                Dim arrRecord As New ArrayList
                lstDataCount = 0

                ' Maps each card value to the last row where it appeared, so a repeat can record
                ' both rows; the key is case-sensitive, unlike the upper-cased registered-card
                ' check.
                Dim hs As New Hashtable
                m_RegisteredRow = New ArrayList
                m_DuplicatedRow = New ArrayList
                m_LengthErrorRow = New ArrayList
                ' Parsed data is indexed (column, row), so the upper bound of dimension 1 is the
                ' last row.
                For i = 0 To m_FileReader.ParsedData.GetUpperBound(1)
                    ' Header rows are skipped by their 1-based number: with HeaderRowNumber 1, row
                    ' 0 is skipped and listing starts at row 1.
                    If (m_FileReader.ContainsHeader = False) OrElse (i + 1) > m_FileReader.HeaderRowNumber Then
                        If m_FileReader.ExportRow(i) = True Then
                            strLine(0) = m_strSelectMark
                        Else
                            strLine(0) = ""
                        End If
                        ' "ユーザーID"、"カードデータ"の値を表示
                        strUserName = m_FileReader.ParsedData(m_FileReader.ExportColumn(0), i)
                        strCardData = m_FileReader.ParsedData(m_FileReader.ExportColumn(1), i)
                        '氏名とカードデータがnullではない、かつ、RegisteredListにユーザーIDが含まれる場合
                        If (Not strUserName Is Nothing) AndAlso (Not strCardData Is Nothing) AndAlso (m_RegisteredUserName.Contains(strUserName) = True) Then
                            ' Comparing in upper case lets a lower-case hex value in the file
                            ' still match a registered card.
                            If m_RegisteredCardData.Contains(strCardData.ToUpper) = True Then
                                m_RegisteredRow.Add(i)
                            End If
                            strLine(1) = strUserName
                            strLine(2) = strCardData
                            If m_DataLength > 0 Then
                                If checkCarddata(strCardData, m_DataLength) = False Then
                                    m_LengthErrorRow.Add(i)
                                End If
                            End If

                            ' The constructor builds its own sub-items from the array's strings,
                            ' so strLine can be reused for the next row.
                            itmLine = New ListViewItem(strLine)
                            ' Every handler uses the row index kept here to reach the reader's
                            ' ExportRow flag and the status lists.
                            itmLine.Tag = i
                            Dim idx As Integer = arrRecord.Add(itmLine)

                            If hs.Contains(strCardData) Then
                                m_DuplicatedRow.Add(Convert.ToInt32(hs(strCardData)))
                                m_DuplicatedRow.Add(i)
                            End If
                            hs(strCardData) = i
                            lstDataCount += 1
                        End If
                    End If
                Next

                If arrRecord.Count > 0 Then
                    Dim itmItems(arrRecord.Count - 1) As ListViewItem
                    ' Status texts are applied in order, so the last match wins: registered
                    ' overrides duplicated, a length error overrides both, and any of them
                    ' replaces the export mark.
                    For i = 0 To arrRecord.Count - 1
                        itmItems(i) = CType(arrRecord.Item(i), System.Windows.Forms.ListViewItem)
                        Dim row As Integer = Convert.ToInt32(itmItems(i).Tag)
                        If m_DuplicatedRow.Contains(row) Then
                            itmItems(i).Text = m_strDuplicated
                        End If
                        If m_RegisteredRow.Contains(row) Then
                            itmItems(i).Text = m_strRegistered
                        End If
                        If m_LengthErrorRow.Contains(row) Then
                            itmItems(i).Text = m_strError
                        End If
                    Next
                    ' Adding all items in one call inside BeginUpdate/EndUpdate avoids a redraw
                    ' per row.
                    lstData.Items.AddRange(itmItems)

                    '最初に選択状態で表示するインデックス
                    If myHeadStartRow > 0 Then
                        ' Example: myHeadStartRow 3 selects the third listed item.
                        .Items(myHeadStartRow - 1).Selected = True
                    Else
                        .Items(0).Selected = True
                    End If
                Else
                    ' When no row matched a registered user, a warning is shown and the whole
                    ' parent form is closed.
                    MessageBox.Show(CResourceUtility.GetResourceMessage("Message.NotExistUserName"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.ParentForm.Close()
                End If

                .EndUpdate()

            End With

            ' Restores the default cursor, then shows how many rows are listed.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            lblListCount_No.Text = lstData.Items.Count.ToString

        End Sub

        ''' <summary>
        ''' Does nothing while the panel is hidden. The parent form must implement IWizardMain, or
        ''' the cast throws. Read replaces Next, and the list is built before the button states are
        ''' computed from it.
        ''' </summary>
        Public Sub LoadData() Implements IWizardPanel.LoadData
            If Not Me.Visible Then
                Return
            End If

            ' ラベルのTagにコロンをセットし、コロンを付加
            Dim ctlList() As Control = {lblData_Acs}
            CFormUtility.AddColonMark(ctlList)

            Dim mainForm As IWizardMain = CType(Me.ParentForm, IWizardMain)
            m_FileReader = mainForm.FileRead
            mainForm.WizrardBackButton.Enabled = True
            m_NextButton = mainForm.WizrardNextButton
            m_ReadButton = mainForm.WizrardReadButton
            m_RegisteredUserName = mainForm.RegisteredUserNameList
            m_RegisteredCardData = mainForm.RegisteredCardDataList
            m_DataLength = mainForm.DataLength

            m_NextButton.Visible = False
            m_ReadButton.Visible = True

            CGuiUtil.SetListViewStyle3(lstData)
            updateList()

            updateReadButtonEnable()

            updateSelectButtonEnable()
        End Sub

        Private Sub updateReadButtonEnable()
            ' Read is usable only when at least one row is marked for export; the same count goes
            ' to the selected-count label.
            Dim cnt As Integer = m_FileReader.GetExportRowCount
            If cnt = 0 Then
                m_ReadButton.Enabled = False
            Else
                m_ReadButton.Enabled = True
            End If
            lblSelectCount_No.Text = cnt.ToString
        End Sub

        ''' <summary>
        ''' Marks every highlighted row without checking its status; updateSelectButtonEnable keeps
        ''' this button disabled whenever a registered, duplicated or length-error row is
        ''' highlighted.
        ''' </summary>
        Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
            Dim selectedItm As System.Windows.Forms.ListViewItem
            For Each selectedItm In lstData.SelectedItems
                m_FileReader.ExportRow(Convert.ToInt32(selectedItm.Tag)) = True
                selectedItm.Text = m_strSelectMark
            Next

            updateReadButtonEnable()
            updateSelectButtonEnable()
            lstData.Focus()
        End Sub

        ''' <summary>
        ''' Only rows currently marked are unmarked; their first column reverts to the registered
        ''' text or blank, and unmarked rows keep their text.
        ''' </summary>
        Private Sub btnUnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnSelect_Acs.Click
            Dim row As Integer
            Dim selectedItm As System.Windows.Forms.ListViewItem
            For Each selectedItm In lstData.SelectedItems
                row = Convert.ToInt32(selectedItm.Tag)
                If m_FileReader.ExportRow(row) = True Then
                    m_FileReader.ExportRow(row) = False
                    If (m_RegisteredRow.Contains(row)) Then
                        selectedItm.Text = m_strRegistered
                    Else
                        selectedItm.Text = ""
                    End If
                End If
            Next

            updateReadButtonEnable()
            updateSelectButtonEnable()

            lstData.Focus()
        End Sub

        ''' <summary>
        ''' Toggles the export flag of each highlighted row, skipping flagged rows so they are never
        ''' marked this way.
        ''' </summary>
        Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstData.DoubleClick
            Dim row As Integer
            Dim selectedItm As System.Windows.Forms.ListViewItem
            For Each selectedItm In lstData.SelectedItems

                ' Tag holds a boxed Integer and ArrayList.Contains compares by value, so this
                ' matches the Integer row indexes in the lists.
                If m_LengthErrorRow.Contains(selectedItm.Tag) OrElse m_RegisteredRow.Contains(selectedItm.Tag) OrElse m_DuplicatedRow.Contains(selectedItm.Tag) Then
                    Continue For
                End If

                row = Convert.ToInt32(selectedItm.Tag)
                m_FileReader.ExportRow(row) = Not m_FileReader.ExportRow(row)
                If m_FileReader.ExportRow(row) Then
                    selectedItm.Text = m_strSelectMark
                Else
                    If (m_RegisteredRow.Contains(row)) Then
                        selectedItm.Text = m_strRegistered
                    Else
                        selectedItm.Text = ""
                    End If
                End If
            Next

            updateReadButtonEnable()
            updateSelectButtonEnable()
        End Sub

        ''' <summary>
        ''' Counts how many highlighted rows are marked and how many carry each status. Example:
        ''' three highlighted rows, one marked and none flagged, enable both buttons; if one is a
        ''' duplicate, Select is disabled and Unselect stays enabled.
        ''' </summary>
        Private Sub updateSelectButtonEnable()
            Dim regCount As Integer = 0
            Dim selectCount As Integer = 0
            Dim unselectCount As Integer = 0
            Dim registeredCount As Integer = 0
            Dim duplicateCount As Integer = 0
            Dim lengthErrorCount As Integer = 0
            regCount = lstData.SelectedItems.Count
            Dim selectedItm As System.Windows.Forms.ListViewItem
            For Each selectedItm In lstData.SelectedItems
                If m_FileReader.ExportRow(Convert.ToInt32(selectedItm.Tag)) Then
                    selectCount += 1
                End If
                If m_RegisteredRow.Contains(selectedItm.Tag) Then
                    registeredCount += 1
                End If
                If m_DuplicatedRow.Contains(selectedItm.Tag) Then
                    duplicateCount += 1
                End If
                If m_LengthErrorRow.Contains(selectedItm.Tag) Then
                    lengthErrorCount += 1
                End If
            Next
            unselectCount = regCount - selectCount
            If selectCount > 0 Then
                btnUnSelect_Acs.Enabled = True
            Else
                btnUnSelect_Acs.Enabled = False
            End If
            If unselectCount > 0 AndAlso lengthErrorCount = 0 AndAlso registeredCount = 0 AndAlso duplicateCount = 0 Then
                btnSelect_Acs.Enabled = True
            Else
                btnSelect_Acs.Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' Mouse and key releases can change the highlighted rows, so both refresh the button
        ''' states.
        ''' </summary>
        Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstData.MouseUp
            updateSelectButtonEnable()
        End Sub

        Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstData.KeyUp
            updateSelectButtonEnable()
        End Sub

        '結果(Boolean)がTrueならば、設定されたサイズ内である
        '結果(Boolean)がFalseならば、設定されたサイズ外である
        Private Shared Function checkCarddata(ByVal _CardData As String, ByVal _DataLength As Integer) As Boolean

            ' Length 256 measures the trimmed text as ASCII bytes; every other length decodes hex
            ' pairs first. Odd-length hex gives Nothing, which fails the 512 and exact checks but
            ' passes Integer.MaxValue. An invalid hex digit throws and is caught as False.
            ' Example: length 8 accepts "0123456789ABCDEF" (8 bytes) and rejects "0123" (2 bytes).
            Try

                Dim tmpByte() As Byte
                If _DataLength = 256 Then
                    tmpByte = StringToByteArray(_CardData)
                Else
                    tmpByte = hexStringToByteArray(_CardData)
                End If
                If _DataLength = 512 Then
                    If tmpByte Is Nothing OrElse tmpByte.Length > _DataLength Then
                        Return False
                    Else
                        Return True
                    End If
                ElseIf _DataLength = 256 Then
                    If tmpByte Is Nothing OrElse tmpByte.Length > _DataLength Then
                        Return False
                    Else
                        Return True
                    End If
                ElseIf _DataLength = Integer.MaxValue Then
                    Return True
                Else
                    If tmpByte Is Nothing OrElse tmpByte.Length <> _DataLength Then
                        Return False
                    Else
                        Return True
                    End If
                End If
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Decodes two hex digits per byte, so "0A1B" gives 2 bytes. Odd length returns Nothing, a
        ''' non-hex digit makes Byte.Parse throw, and an empty string gives an empty array.
        ''' </summary>
        Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            If hexString.Length Mod 2 <> 0 Then
                Return Nothing
            End If
            Dim numberChars As Integer = Convert.ToInt32(hexString.Length / 2)
            Dim bytes(numberChars - 1) As Byte
            For i As Integer = 0 To numberChars - 1
                bytes(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
            Next
            Return bytes
        End Function

        ''' <summary>
        ''' Trims surrounding white space and encodes as ASCII, one byte per character, so the byte
        ''' count equals the trimmed length; non-ASCII characters become '?' rather than failing.
        ''' </summary>
        Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()
            smplString = smplString.Trim()
            Dim numberChars As Integer = Convert.ToInt32(smplString.Length)
            Dim bytes(numberChars - 1) As Byte
            bytes = System.Text.Encoding.ASCII.GetBytes(smplString)
            Return bytes
        End Function

    End Class

End Namespace
