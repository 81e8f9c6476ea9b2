' Shows the rows of an imported CSV file in a list view so the user can choose which ones to
' import, and keeps each choice in the ExportRow flags of the file reader shared with the parent
' wizard. LoadData takes the reader, the wizard buttons, the registered user and card lists and
' the card type from the parent form. It then calls updateList, which parses every data row and
' tags each list item with its row index. It sorts out problem rows into three index lists:
' registered, duplicated and out of range. The select, unselect and double-click handlers check
' those lists before changing a flag. After every change the Read, Select and Unselect buttons are
' re-evaluated from the flags and the current selection.
Imports DRADEVIO.bt.psa.v4.Library.H10301Import.Utility

Namespace GUI
	Partial Public Class SelectRecordPanel
#Region "Field"

        ''' <summary>
        ''' ヘッダ行を有する場合の開始行の数値
        ''' </summary>
        ''' <remarks></remarks>
        Private myHeadStartRow As Integer

#End Region

#Region "Private Field"

        ''' <summary>CSVデータ(2次元配列)</summary>
        Private m_FileReader As CFileRead

        Private m_NextButton As System.Windows.Forms.Button
        Private m_ReadButton As System.Windows.Forms.Button

        ''' <summary>
        ''' Column titles and status texts read from resources in the Load handler; the status texts
        ''' go into the first column of an item.
        ''' </summary>
        Private m_strSelectMark As String
        Private m_strListTitle41 As String
        Private m_strListTitle42 As String
        Private m_strListTitle43 As String
        Private m_strListTitle44 As String
        Private m_strDuplicated As String
        Private m_strRegistered As String
        Private m_strError As String
        Private m_RegisteredUserName As Collections.Specialized.StringCollection
        Private m_RegisteredCardData As Collections.Specialized.StringCollection
        ''' <summary>
        ''' Row indexes of ParsedData, rebuilt on each updateList; items are matched through their
        ''' Tag, which holds the same boxed Integer, so ArrayList.Contains compares by value.
        ''' </summary>
        Private m_RegisteredRow As Collections.ArrayList
        Private m_DuplicatedRow As Collections.ArrayList
        Private m_LengthErrorRow As Collections.ArrayList
        Private m_DataLength As Integer
        ''' <summary>
        ''' Overwritten in LoadData before updateList runs, since the columns, parsing and range
        ''' checks all depend on it.
        ''' </summary>
        Private m_CardType As CConst.HIDCardTypes = CConst.HIDCardTypes.ECardType_H10301

#End Region

        Public Sub New()
            InitializeComponent()
        End Sub

#Region "EventHandler"

        ''' <summary>
        ''' Loadハンドラ
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ParseSettingPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            m_strSelectMark = CResourceUtility.GetResourceMessage("Message.SelectMark")
            m_strListTitle41 = CResourceUtility.GetResourceMessage("Message.ListTitle41")
            m_strListTitle42 = CResourceUtility.GetResourceMessage("Message.ListTitle42")
            m_strListTitle43 = CResourceUtility.GetResourceMessage("Message_ImportItem2")
            m_strListTitle44 = CResourceUtility.GetResourceMessage("Message_ImportItem3")
            m_strDuplicated = CResourceUtility.GetResourceMessage("Message.Duplicated")
            m_strRegistered = CResourceUtility.GetResourceMessage("Message.Registered")
            m_strError = CResourceUtility.GetResourceMessage("Message.Error")
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' リストボックスの表示を行う
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub updateList()
            Dim res As Boolean
            Dim arySub As String()
            Dim sCardID As String
            Dim proxText As String
            Dim lvSub As Windows.Forms.ListViewItem
            Dim lvData As ArrayList
            Dim lvIndex As Integer
            Dim index As Integer
            Dim lvArray As Windows.Forms.ListViewItem()
            Dim number As ULong
			Dim cText As String
			Dim hash As Collections.Hashtable
			Dim count As Integer
            Dim iffNum As String
			Dim tmp11 As String
			Dim uname As Collections.Hashtable

			With Me.lstData
                .BeginUpdate()
                .Columns.Add(m_strListTitle41, 80, HorizontalAlignment.Left)
                .Columns.Add(m_strListTitle42, 140, HorizontalAlignment.Left)
				' H10302 rows carry no IFF number, so they get three columns instead of four.
				If m_CardType <> CConst.HIDCardTypes.ECardType_H10302 Then
					.Columns.Add(m_strListTitle43, 100, HorizontalAlignment.Left)
				End If
                .Columns.Add(m_strListTitle44, 120, HorizontalAlignment.Left)
            End With
            ' Four slots: status mark, user ID, then either card data (H10302) or IFF number, and
            ' the card number.
            ReDim arySub(3)
            lvData = New ArrayList
            count = 0
            ' hash maps a converted card ID to the last row index seen with it, and uname does the
            ' same for user IDs; both only detect duplicates among in-range rows.
            hash = New Collections.Hashtable
			uname = New Collections.Hashtable
            m_RegisteredRow = New Collections.ArrayList
            m_DuplicatedRow = New Collections.ArrayList
            m_LengthErrorRow = New collections.ArrayList

            ' The second dimension of ParsedData is the row, so index walks rows, and ExportColumn
            ' picks which columns hold the user ID, IFF and card values.
            For index = 0 To m_FileReader.ParsedData.GetUpperBound(1)
                ' HeaderRowNumber counts rows from 1, so with HeaderRowNumber = 1 only index 0 is
                ' skipped.
                If (m_FileReader.ContainsHeader AndAlso index + 1 <= m_FileReader.HeaderRowNumber) Then
                    Continue For
                End If
                ' Rows already flagged for export start with the select mark.
                If m_FileReader.ExportRow(index) Then
                    arySub(0) = m_strSelectMark
                Else
                    arySub(0) = ""
                End If
                If m_CardType = CConst.HIDCardTypes.ECardType_H10302 Then
                    tmp11 = m_FileReader.ParsedData(m_FileReader.ExportColumn(0), index) 'UserID
                    cText = m_FileReader.ParsedData(m_FileReader.ExportColumn(1), index)		'カードデータ(10進数)
                    ' A fixed "0" lets the parse test below pass for the IFF number, so only the
                    ' card data decides H10302 rows.
                    iffNum = "0"
                Else
                    tmp11 = m_FileReader.ParsedData(m_FileReader.ExportColumn(0), index) 'UserID
                    iffNum = m_FileReader.ParsedData(m_FileReader.ExportColumn(1), index)	'IFF番号(10進数)
                    cText = m_FileReader.ParsedData(m_FileReader.ExportColumn(2), index)	'カード番号(10進数)
                End If
                ' Empty, negative, non-digit or larger-than-UInt64 values fail here; such rows are
                ' listed as errors regardless of user ID. Both parses write into number, and only
                ' their success is used.
                If Not UInt64.TryParse(iffNum, number) OrElse Not UInt64.TryParse(cText, number) Then           '番号の条件にあてはまらない場合
                    If m_CardType = CConst.HIDCardTypes.ECardType_H10302 Then
                        arySub(1) = tmp11
                        arySub(2) = cText

                    Else
                        arySub(1) = tmp11
                        arySub(2) = iffNum
                        arySub(3) = cText
                    End If
                    lvSub = New ListViewItem(arySub)
                    lvSub.Tag = index										'Tagにインデックスを保持
                    ' 表示の為追加
                    lvIndex = lvData.Add(lvSub)
                    m_LengthErrorRow.Add(index)
                Else															'番号にあてはまる場合
                    sCardID = ""
                    Dim iffValue As Integer, cardValue As Integer
                    If m_CardType = CConst.HIDCardTypes.ECardType_H10301 Then
                        ' A value that fits UInt64 but not Integer, such as "3000000000", skips
                        ' conversion and leaves sCardID empty, which the padding below turns into
                        ' 32 'F's.
                        If Integer.TryParse(iffNum, iffValue) AndAlso Integer.TryParse(cText, cardValue) Then
                            sCardID = CH10301Format.ConvertToProx(iffValue, cardValue)      'カードIDに変換
                        End If
                    ElseIf m_CardType = CConst.HIDCardTypes.ECardType_H10302 Then
                        ' Cannot throw here, because cText already parsed as UInt64 above.
                        sCardID = CH10302Format.ConvertToProx(Convert.ToUInt64(cText))      'カードIDに変換
                    ElseIf m_CardType = CConst.HIDCardTypes.ECardType_H10304 Then
                        If Integer.TryParse(iffNum, iffValue) AndAlso Integer.TryParse(cText, cardValue) Then
                            sCardID = CH10304Format.ConvertToProx(iffValue, cardValue)      'カードIDに変換
                        End If

                    End If
                    ' The converter result is padded to 32 characters with 'F' before lookup in
                    ' m_RegisteredCardData; a 10-character result gains 22 'F's.
                    sCardID = sCardID.PadRight(32, "F"c)
                    If Not tmp11 Is Nothing AndAlso Not iffNum Is Nothing Then
                        ' Rows whose user ID is not in the registered list never reach lvData, so
                        ' they are not shown at all.
                        If m_RegisteredUserName.Contains(tmp11) Then
                            ' A matching card ID marks the row as registered, but the row is still
                            ' range-checked and listed.
                            If Me.m_RegisteredCardData.Contains(sCardID) Then
                                Me.m_RegisteredRow.Add(index)
                            End If
                            If m_CardType = CConst.HIDCardTypes.ECardType_H10302 Then
                                arySub(1) = tmp11
                                arySub(2) = cText

                            Else

                                arySub(1) = tmp11
                                arySub(2) = iffNum
                                arySub(3) = cText
                            End If
                            ' Range checks differ per card type: card data only for H10302, IFF
                            ' plus 19-bit card number for H10304, and IFF plus 16-bit card number
                            ' otherwise.
                            If m_CardType = CConst.HIDCardTypes.ECardType_H10302 Then
                                If checkCarddata(cText) = False Then
									res = True
									Me.m_LengthErrorRow.Add(index)
								Else
                                    res = False
                                End If
                            ElseIf m_CardType = CConst.HIDCardTypes.ECardType_H10304 Then
                                If checkCarddata304(iffNum, cText) = False Then
                                    res = True
                                    Me.m_LengthErrorRow.Add(index)
                                Else
                                    res = False
                                End If
                            Else
                                If checkCarddata(iffNum, cText) = False Then
                                    res = True
                                    Me.m_LengthErrorRow.Add(index)
                                Else
                                    res = False
                                End If
                            End If
                            lvSub = New ListViewItem(arySub)
                            lvSub.Tag = index										'Tagにインデックスを保持
                            ' 表示の為追加
                            lvIndex = lvData.Add(lvSub)


                            ' Only in-range rows take part in the duplicate checks, which also
                            ' keeps the Convert.ToInt32 calls below within Integer range.
                            If res = False Then
                                proxText = ""
                                If m_CardType = CConst.HIDCardTypes.ECardType_H10301 Then
                                    proxText = CH10301Format.ConvertToProx(Convert.ToInt32(iffNum), Convert.ToInt32(cText))
                                ElseIf m_CardType = CConst.HIDCardTypes.ECardType_H10302 Then
                                    proxText = CH10302Format.ConvertToProx(Convert.ToUInt64(cText))
                                ElseIf m_CardType = CConst.HIDCardTypes.ECardType_H10304 Then
                                    proxText = CH10304Format.ConvertToProx(Convert.ToInt32(iffNum), Convert.ToInt32(cText))
                                End If
                                ''カード番号 重複チェック
                                If hash.Contains(proxText) = True Then
                                    m_DuplicatedRow.Add(Convert.ToInt32(hash(proxText)))
                                    m_DuplicatedRow.Add(index)
                                End If
                                hash(proxText) = index

                                'ユーザーID重複チェック
                                If uname.Contains(tmp11) Then
                                    m_DuplicatedRow.Add(Convert.ToInt32(uname(tmp11)))
                                    m_DuplicatedRow.Add(index)
                                End If
                                uname(tmp11) = index
                            End If
                            count += 1
                        End If

                    End If
                End If
            Next

            '取込み対象のデータを表示
            If lvData.Count > 0 Then
                ReDim lvArray(lvData.Count - 1)

                ' Later assignments win, so an error shows over registered, and registered shows
                ' over duplicated. A row that is both duplicated and out of range shows the error
                ' text.
                For index = 0 To lvData.Count - 1            '表示対象のリストを作成
                    lvArray(index) = CType(lvData(index), Windows.Forms.ListViewItem)
                    Dim key As Integer
                    key = Convert.ToInt32(lvArray(index).Tag)

                    If Me.m_DuplicatedRow.Contains(key) Then
                        lvArray(index).Text = Me.m_strDuplicated
                    End If

                    If Me.m_RegisteredRow.Contains(key) Then
                        lvArray(index).Text = Me.m_strRegistered
                    End If

                    If Me.m_LengthErrorRow.Contains(key) Then
                        lvArray(index).Text = Me.m_strError
                    End If

                Next

                With Me.lstData.Items
                    .AddRange(lvArray)
                End With

                ' Items(myHeadStartRow - 1) must exist, so the value cannot exceed the number of
                ' listed items.
                If myHeadStartRow > 0 Then
                    With lstData
                        .Items(Me.myHeadStartRow - 1).Selected = True
                    End With
                Else
                    With lstData
                        .Items(0).Selected = True
                    End With

                End If

            Else
                '読込件数なし
                MessageBox.Show(CResourceUtility.GetResourceMessage("Message.NotExistUserName"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                ' With nothing to list, the wizard form is closed; EndUpdate below still runs on
                ' the list.
                ParentForm.Close()
            End If

            With Me.lstData
                .EndUpdate()
            End With

            Cursor.Current = Cursors.Default       'ＯＫ　対策
            ' Shows the number of listed rows, which can be fewer than the file's data rows
            ' because unregistered users are left out.
            lblListCount_No.Text = Me.lstData.Items.Count.ToString()
        End Sub

#End Region
        ''' <summary>
        ''' Warningを除く画面表示データを更新します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub LoadData() Implements IWizardPanel.LoadData
            ' A hidden panel keeps its previous state; no fields are refreshed and the list is not
            ' rebuilt.
            If Not Visible Then
                Return
            End If

            CFormUtility.AddColonMark(New Control() {Me.lblData_Acs})

            ' DirectCast throws InvalidCastException if the parent form does not implement
            ' IWizardMain.
            Dim Main As IWizardMain = DirectCast(ParentForm, IWizardMain)

            Me.m_FileReader = Main.FileRead

            Main.WizrardBackButton.Enabled = True
            Me.m_NextButton = Main.WizrardNextButton
            Me.m_ReadButton = Main.WizrardReadButton
            Me.m_RegisteredUserName = Main.RegisteredUserNameList
            Me.m_RegisteredCardData = Main.RegisteredCardDataList
            Me.m_DataLength = Main.DataLength
            ' On this page the Read button takes the place of Next.
            Me.m_NextButton.Visible = False
            Me.m_ReadButton.Visible = True
            ' Must be assigned before updateList, which reads it to build the columns and parse
            ' rows.
            m_CardType = Main.CardType


            CGuiUtil.SetListViewStyle3(Me.lstData)

            ' The button updates follow the list build because they read the ExportRow flags, the
            ' flag lists and the selection it produces.
            updateList()

            updateReadButtonEnable()
            updateSelectButtonEnable()
        End Sub

        ''' <summary>
        ''' Read is enabled only while at least one row is flagged for import, and the same count is
        ''' shown in the label.
        ''' </summary>
        Private Sub updateReadButtonEnable()
            Dim exportRowCount As Integer = m_FileReader.GetExportRowCount()

            If exportRowCount = 0 Then
                Me.m_ReadButton.Enabled = False
            Else
                Me.m_ReadButton.Enabled = True
            End If
            lblSelectCount_No.Text = exportRowCount.ToString()
        End Sub

        ''' <summary>
        ''' Every selected item is flagged without checking it here; the button is only enabled by
        ''' updateSelectButtonEnable when no selected row is an error, registered or duplicated row.
        ''' </summary>
        Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
            For Each lvi As Windows.Forms.ListViewItem In lstData.SelectedItems

                m_FileReader.ExportRow(Convert.ToInt32(lvi.Tag)) = True
                lvi.Text = m_strSelectMark
            Next
            updateReadButtonEnable()
            updateSelectButtonEnable()
            lstData.Focus()
		End Sub

        ''' <summary>
        ''' Only rows currently flagged change; their text falls back to the registered label when
        ''' the row is registered, or to blank otherwise.
        ''' </summary>
        Private Sub btnUnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelect_Acs.Click
            For Each lvi As Windows.Forms.ListViewItem In lstData.SelectedItems
                Dim index As Integer = Convert.ToInt32(lvi.Tag)

                If m_FileReader.ExportRow(index) Then
                    m_FileReader.ExportRow(index) = False
                    If Me.m_RegisteredRow.Contains(index) Then
                        lvi.Text = Me.m_strRegistered
                    Else
                        lvi.Text = ""
                    End If
                End If
            Next
            updateReadButtonEnable()
            updateSelectButtonEnable()
            lstData.Focus()
        End Sub

        ''' <summary>
        ''' Toggles the import flag of each selected row, skipping rows that are errors, registered
        ''' or duplicated, so they can never be flagged by double-click.
        ''' </summary>
        Private Sub lstData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstData.DoubleClick
            For Each lvi As Windows.Forms.ListViewItem In lstData.SelectedItems
                If Me.m_LengthErrorRow.Contains(lvi.Tag) Then
                    Continue For
                End If
                If Me.m_RegisteredRow.Contains(lvi.Tag) Then
                    Continue For
                End If
                If Me.m_DuplicatedRow.Contains(lvi.Tag) Then
                    Continue For
                End If
                Dim index As Integer = Convert.ToInt32(lvi.Tag)

                m_FileReader.ExportRow(index) = Not m_FileReader.ExportRow(index)

                If m_FileReader.ExportRow(index) Then
                    lvi.Text = m_strSelectMark
                Else
                    If Me.m_RegisteredRow.Contains(index) Then
                        lvi.Text = Me.m_strRegistered
                    Else
                        lvi.Text = ""
                    End If
                End If
            Next
            updateReadButtonEnable()
            updateSelectButtonEnable()
        End Sub

        ''' <summary>
        ''' Unselect needs at least one flagged row in the selection. Select needs at least one
        ''' unflagged row and no problem rows. For example, three selected items with one flagged
        ''' and one duplicated enable Unselect and disable Select.
        ''' </summary>
        Private Sub updateSelectButtonEnable()
            Dim selected As Integer = 0
            Dim selectedOn As Integer = 0
            Dim selectedOff As Integer = 0
            Dim error_registered As Integer = 0
            Dim error_duplicated As Integer = 0
            Dim error_length As Integer = 0
            selected = lstData.SelectedItems.Count()
            For Each lvi As Windows.Forms.ListViewItem In lstData.SelectedItems
                If m_FileReader.ExportRow(Convert.ToInt32(lvi.Tag)) Then
                    selectedOn += 1
                End If
                If Me.m_RegisteredRow.Contains(lvi.Tag) Then
                    error_registered += 1
                End If
                If Me.m_DuplicatedRow.Contains(lvi.Tag) Then
                    error_duplicated += 1
                End If
                If Me.m_LengthErrorRow.Contains(lvi.Tag) Then
                    error_length += 1
                End If
            Next
            selectedOff = selected - selectedOn

            If selectedOn > 0 Then
                btnUnSelect_Acs.Enabled = True
            Else
                btnUnSelect_Acs.Enabled = False
            End If

            If selectedOff > 0 AndAlso error_length = 0 AndAlso error_registered = 0 AndAlso error_duplicated = 0 Then
                btnSelect_Acs.Enabled = True
            Else
                btnSelect_Acs.Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' Selection changes by mouse or keyboard re-evaluate the two buttons; the handler has no
        ''' other effect.
        ''' </summary>
        Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstData.MouseUp
            updateSelectButtonEnable()
        End Sub

        Private Sub lstData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstData.KeyUp
            updateSelectButtonEnable()
        End Sub

        ''' <summary>
        ''' The IFF number must be 1 to 255 with at most 4 characters, and the card number 1 to
        ''' 65535 with at most 6. For example, "0012" and "1234" pass, while "256" or "0" for the
        ''' IFF fails.
        ''' </summary>
        Private Shared Function checkCarddata(ByVal _FAC As String, ByVal _CN As String) As Boolean
            If _FAC Is Nothing OrElse IsNumeric(_FAC) = False OrElse _FAC.Length > 4 Then
                Return False
            End If
            If _CN Is Nothing OrElse IsNumeric(_CN) = False OrElse _CN.Length > 6 Then
                Return False
            End If
            Dim iff As Integer = Convert.ToInt32(_FAC)
            If iff < 1 OrElse iff > 255 Then
                Return False
            End If
            Dim cn As Integer = Convert.ToInt32(_CN)
            If cn < 1 OrElse cn > 65535 Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' The IFF number must be 1 to 65535 with at most 5 characters, and the card number 1 to
        ''' 524287 (2^19 - 1) with at most 6 characters.
        ''' </summary>
        Private Shared Function checkCarddata304(ByVal _FAC As String, ByVal _CN As String) As Boolean
            If _FAC Is Nothing OrElse UInt64.TryParse(_FAC, Nothing) = False OrElse _FAC.Length > 5 Then
                Return False
            End If
            If _CN Is Nothing OrElse UInt64.TryParse(_CN, Nothing) = False OrElse _CN.Length > 6 Then
                Return False
            End If
            Dim iff As UInt64 = Convert.ToUInt64(_FAC)
            If iff < 1 OrElse iff > 65535 Then
                Return False
            End If
            Dim cn As UInt64 = Convert.ToUInt64(_CN)
            If cn < 1 OrElse cn > (2 ^ 19) - 1 Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' An odd length returns Nothing. Otherwise each pair of characters becomes one byte, so
        ''' "0AFF" gives &amp;H0A and &amp;HFF. A non-hex pair makes Byte.Parse throw
        ''' FormatException.
        ''' </summary>
        Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
            If hexString.Length Mod 2 <> 0 Then
                Return Nothing
            End If
            Dim length As Integer = CInt(hexString.Length / 2)
            Dim data(length - 1) As Byte
            For endex As Integer = 0 To length - 1
                data(endex) = Byte.Parse(hexString.Substring(endex * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
            Next
            Return data
        End Function

        ''' <summary>
        ''' The card data must be 1 to 34359738367 (2^35 - 1), whose 11 digits match the length
        ''' limit. "0" or a 12-character string fails.
        ''' </summary>
        Private Shared Function checkCarddata(ByVal _CN As String) As Boolean
            If _CN Is Nothing OrElse UInt64.TryParse(_CN, Nothing) = False OrElse _CN.Length > 11 Then
                Return False
            End If
            Dim cn As UInt64 = Convert.ToUInt64(_CN)
            If cn < 1 OrElse cn > (2 ^ 35) - 1 Then
                Return False
            End If
            Return True
        End Function

    End Class
End Namespace
