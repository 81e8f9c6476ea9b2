' Fills one list view with every counter value held for a single MFP, one row per counter. Each
' row has four cells: category, item, sub-item and value. The constructor hands the device,
' management and parameter objects to AbstractMfpView, builds the designer controls, then styles
' the list and restores its columns from m_ParameterInfo. The Load event calls updateDisplay,
' which only appends rows, in a fixed order: total counters, copy, print and scan/fax function
' counters, paper sheet counters by colour, and finally by-size counters. Refrash clears the rows
' and runs updateDisplay again. SetPaperType supplies the paper type label for each by-size row,
' preferring a tray name from the device data over a resource text.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility

Namespace GUI.MdiChild.DeviceInfo
''' <summary>
''' Read-only counter view. Every shown value comes from m_DeviceInfo, and every label comes from
''' CResource keys.
''' </summary>
Public Class MfpCounterInfo
	Inherits AbstractMfpView

	''' <summary>
	''' MFP カウンタ.
	''' </summary>
	Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
	 ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
		' The order matters here: the base constructor runs first, then InitializeComponent, then
		' myInit. myInit styles lstCounter and ToolTip1, and those controls exist only after
		' InitializeComponent has run.
		MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
		InitializeComponent()
		'初期化
		myInit()
	End Sub

	''' <summary>
	''' フォームの初期化.
	''' </summary>
	Private Sub myInit()
		'フォームの背景色設定
		Library.CFormUtility.SetControlStyle(Me, ToolTip1)
		' The list view is styled before ResetListColumns restores the saved column set. The width
		' fix-up below therefore sees the restored columns.
		CFormUtility.SetListViewStyle(lstCounter, Nothing, Nothing, False)
		'「デバイスカウンタ情報一覧」情報の復元
		CDeviceCounterInfo.ResetListColumns(m_ParameterInfo.DeviceCounterInfoColumn, lstCounter)
		'最後の列の幅を変更
		Dim nSubWidth As Integer = 0
		' The last column is stretched to fill the remaining list width. Every column except the
		' last adds its width plus 6. For example, with widths 100, 150 and 80 before the last
		' column, nSubWidth is 106 + 156 + 86 = 348, so a 500-wide list gives the last column 152.
		Dim intColumnCount As Integer
		' The loop runs to Count - 2 so the last column's own width is not counted. With a single
		' column the loop does not run, and that column gets the whole list width.
		For intColumnCount = 0 To lstCounter.Columns.Count - 2
			nSubWidth += lstCounter.Columns(intColumnCount).Width + 6
		Next
		Dim nFinalWidth As Integer = lstCounter.Width - nSubWidth
		' Twenty is the floor for the last column. If the other columns already take 488 of a
		' 500-wide list, the computed 12 is raised to 20. The columns can then run past the
		' visible width.
		If nFinalWidth < 20 Then
			nFinalWidth = 20
		End If
		' Count - 1 is the last column, the only one whose width is changed here.
		lstCounter.Columns(lstCounter.Columns.Count - 1).Width = nFinalWidth
	End Sub

	''' <summary>
	''' ロードイベント.
	''' </summary>
	Private Sub MfpCounterInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
	 Handles MyBase.Load

		' Rows are built once on load. Any later rebuild goes through Refrash, which clears the
		' list first.
		updateDisplay()

	End Sub

	''' <summary>
	''' 表示を更新する.
	''' </summary>
	Private Sub updateDisplay()
		' Set from m_DeviceInfo.IsMonoMachine. On a mono machine the full-colour and two-colour
		' sheet rows are left out, and special total labels are used in the function counter
		' groups.
		Dim blnIsMonoMachine As Boolean

		' Every counter list is taken from m_DeviceInfo.AdminDeviceInfo.CounterInfo before any row
		' is added. The rest of the method reads only these locals.
		Dim TotalCounterInfoList As CTotalCounterInfoList = _
		  m_DeviceInfo.AdminDeviceInfo.CounterInfo.TotalCounterInfoList
		Dim BlackPaperSheetInfoList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CPaperSheetInfoList = _
		  m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.BlackCounterInfoList
		Dim FullColorPaperSheetInfoList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CPaperSheetInfoList = _
		  m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.FullColorCounterInfoList
		Dim DoubleColorPaperSheetInfoList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CPaperSheetInfoList = _
		  m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList
		Dim CopyCounterInfoList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CCopyCounterInfoList = _
		  m_DeviceInfo.AdminDeviceInfo.CounterInfo.CopyCounterInfoList
		Dim PrintCounterInfoList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CPrintCounterInfoList = _
		  m_DeviceInfo.AdminDeviceInfo.CounterInfo.PrintCounterInfoList
		Dim ScanFaxCounterInfoList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.CScanFaxCounterInfoList = _
		  m_DeviceInfo.AdminDeviceInfo.CounterInfo.ScanFaxCounterInfoList
		Dim ModeCounterInfoList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList = _
		  m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.ModeCounterInfoList
		Dim BySizeCounterInfoList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList = _
		  m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.BySizeCounterInfoList
		'モノクロ・フルカラーの区別を判定
		blnIsMonoMachine = m_DeviceInfo.IsMonoMachine
		' Several of these strings are reused as one-shot headings. A heading is put on the first
		' row of its group and then set to "", so the rows that follow show an empty cell in that
		' column.
		Dim strItemTypeTotalCounter As String
		Dim strItemName_TotalCounter_Total As String
		Dim strItemName_TotalCounter_OtherName As String
		Dim strItemTypeCounter As String
		Dim strItemName_BlackColorCounter_Total As String
		Dim strItemName_FullColorCounter_Total As String
		Dim strItemName_DoubleColorCounter_Total As String
		Dim strItemName_Counter_Size As String
		Dim strItemName_Counter_Type As String

		'トータルカウンタ
		strItemTypeTotalCounter = CResource.GetResource("Message_Counter_TotalCounter", "", "")
		' The first total row shows both the category heading and the "Total" item label. Every
		' later row in this block passes "" as its category.
		strItemName_TotalCounter_Total = _
		  CResource.GetResource("Message_Counter_TotalCounter.Total", "", "")
		' A "-" fills the sub-item cell of total rows that have no breakdown.
		strItemName_TotalCounter_OtherName = "-"
		Dim itm As ListViewItem
		' Items.Add returns the new ListViewItem, and each SubItems.Add then fills the next cell
		' to the right. The calls must stay in category, item, sub-item, value order.
		itm = lstCounter.Items.Add(strItemTypeTotalCounter)
		itm.SubItems.Add(strItemName_TotalCounter_Total)
		itm.SubItems.Add(strItemName_TotalCounter_OtherName)
		' Total counter rows are added whatever value GetByType returns. The function and sheet
		' loops further down skip negative counts, but this block does not.
		itm.SubItems.Add( _
		  TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.Total).ToString())
		'Ｗコピーカウンタ
		itm = lstCounter.Items.Add("")
		' The duplex, document, paper and print-page rows each have their own item label and the
		' "-" sub-item.
		itm.SubItems.Add( _
		  CResource.GetResource("Message_Counter_TotalCounter.DuplexTotal", "", ""))
		itm.SubItems.Add(strItemName_TotalCounter_OtherName)
		itm.SubItems.Add( _
		  TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.DuplexTotal).ToString())
		'ドキュメントカウンタ
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add( _
		  CResource.GetResource("Message_Counter_TotalCounter.Document", "", ""))
		itm.SubItems.Add(strItemName_TotalCounter_OtherName)
		itm.SubItems.Add( _
		  TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.Document).ToString())
		'ペーパーカウンタ
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add( _
		  CResource.GetResource("Message_Counter_TotalCounter.Paper", "", ""))
		itm.SubItems.Add(strItemName_TotalCounter_OtherName)
		itm.SubItems.Add( _
		  TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.Paper).ToString())
		'印刷ページ数
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add( _
		  CResource.GetResource("Message_Counter_TotalCounter.PrintPageTotal", "", ""))
		itm.SubItems.Add(strItemName_TotalCounter_OtherName)
		itm.SubItems.Add( _
		  TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.PrintPageTotal).ToString())
		'用紙サイズ(A3)
		itm = lstCounter.Items.Add("")
		' The paper size block puts the "PaperSize" item heading on the A3 row only. Each size's
		' label goes in the sub-item cell.
		itm.SubItems.Add( _
		  CResource.GetResource("Message_Counter_TotalCounter.PaperSize", "", ""))
		itm.SubItems.Add( _
		  CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA3", "", ""))
		itm.SubItems.Add( _
		  TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.PaperSizeA3).ToString())
		'用紙サイズ(A4)
		itm = lstCounter.Items.Add("")
		' The size rows after A3 pass an empty key to GetResource for the item cell instead of
		' repeating the PaperSize heading.
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add( _
		  CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA4", "", ""))
		itm.SubItems.Add( _
		  TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.PaperSizeA4).ToString())
		'用紙サイズ(B4)
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add( _
		  CResource.GetResource("Message_Counter_TotalCounter.PaperSizeB4", "", ""))
		itm.SubItems.Add( _
		  TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.PaperSizeB4).ToString())
		'用紙サイズ(B5)
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add( _
		  CResource.GetResource("Message_Counter_TotalCounter.PaperSizeB5", "", ""))
		itm.SubItems.Add( _
		  TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.PaperSizeB5).ToString())
		'用紙サイズ(Statement)
		itm = lstCounter.Items.Add("")
		' Statement, Letter, Legal, Ledger and Long follow the same pattern, each with its own
		' ETotalCounterType2 member.
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add( _
			CResource.GetResource("Message_Counter_TotalCounter.PaperSizeStatement", "", ""))
		itm.SubItems.Add( _
			TotalCounterInfoList.GetByType( _
			CTotalCounterInfoList.ETotalCounterType2.PaperSizeStatement).ToString())
		'用紙サイズ(Letter)
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add( _
			CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLetter", "", ""))
		itm.SubItems.Add( _
			TotalCounterInfoList.GetByType( _
			CTotalCounterInfoList.ETotalCounterType2.PaperSizeLetter).ToString())
		'用紙サイズ(Legal)
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add( _
			CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLegal", "", ""))
		itm.SubItems.Add( _
			TotalCounterInfoList.GetByType( _
			CTotalCounterInfoList.ETotalCounterType2.PaperSizeLegal).ToString())
		'用紙サイズ(Ledger)
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add( _
			CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLedger", "", ""))
		itm.SubItems.Add( _
			TotalCounterInfoList.GetByType( _
			CTotalCounterInfoList.ETotalCounterType2.PaperSizeLedger).ToString())
		'用紙サイズ(Long)
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add( _
			CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLong", "", ""))
		itm.SubItems.Add( _
			TotalCounterInfoList.GetByType( _
			CTotalCounterInfoList.ETotalCounterType2.PaperSizeLong).ToString())
		'用紙サイズ(その他)
		itm = lstCounter.Items.Add("")
		' The "other" size row closes the size block. After it, the paper type block starts with
		' its own item heading.
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add( _
			CResource.GetResource("Message_Counter_TotalCounter.PaperSizeOther", "", ""))
		itm.SubItems.Add( _
			TotalCounterInfoList.GetByType( _
			CTotalCounterInfoList.ETotalCounterType2.PaperSizeOther).ToString())

		'用紙の種類(通常紙)
		itm = lstCounter.Items.Add("")
		' The paper type block shows its heading on the normal-paper row only. The three rows
		' after it use an empty item key.
		itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperType", "", ""))
		itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeNormal", "", ""))
		itm.SubItems.Add(TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.PaperTypeNormal).ToString())
		'用紙の種類字(周両面不可紙)
		itm = lstCounter.Items.Add("")
		' This row shows the value of ETotalCounterType2.PaperTypeNotDuplex. The user-registered
		' and other paper rows below follow the same pattern.
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeNotDuplex", "", ""))
		itm.SubItems.Add(TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.PaperTypeNotDuplex).ToString())
		'用紙の種類字(ユーザー登録紙)
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeUser", "", ""))
		itm.SubItems.Add(TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.PaperTypeUser).ToString())
		'用紙の種類(その他の紙)
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeOther", "", ""))
		itm.SubItems.Add(TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.PaperTypeOther).ToString())
		'[N in 1]2 in 1 ﾒｰﾀ
		itm = lstCounter.Items.Add("")
		' The N-in-1 block has three rows: 2 in 1, 4 in 1 and other. The Nin1 heading appears on
		' the first of them only.
		itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin1", "", ""))
		itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin12in1", "", ""))
		itm.SubItems.Add(TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.Nin12in1).ToString())
		'[N in 1]4 in 1 ﾒｰﾀ
		itm = lstCounter.Items.Add("")
		' The 4-in-1 row passes an empty item key like the other non-first rows, and takes its
		' value from Nin14in1.
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin14in1", "", ""))
		itm.SubItems.Add(TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.Nin14in1).ToString())
		'[N in 1]その他 ﾒｰﾀ
		itm = lstCounter.Items.Add("")
		itm.SubItems.Add(CResource.GetResource("", "", ""))
		itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin1Other", "", ""))
		' The last total counter row. Every row after this one comes from a per-type list rather
		' than TotalCounterInfoList.
		itm.SubItems.Add(TotalCounterInfoList.GetByType( _
		  CTotalCounterInfoList.ETotalCounterType2.Nin1Other).ToString())

		' nCnt is used only as the index of the by-size loop at the end of the method.
		Dim nCnt As Integer

		'コピーカウンタ
		strItemTypeCounter = CResource.GetResource("Message_Counter_Function", "", "")
		' strItemName_TotalCounter_Total is reused as the group name for each function loop. It is
		' reloaded before each loop because the previous loop cleared it.
		strItemName_TotalCounter_Total = _
		  CResource.GetResource("Message_Counter_Function.CopyCounter", "", "")
		' Enum.GetValues returns the members ordered by underlying value, so rows follow that
		' order. For each member the loop looks up its count, then its label key.
		For Each eTotalCounterType As CCopyCounterInfoList.ETotalCopyCounterType In _
		  System.Enum.GetValues(GetType(CCopyCounterInfoList.ETotalCopyCounterType))
			' A negative count means no row is added. If the first member returns -1, the group
			' name moves down to the next member that has a count of zero or more.
			Dim nCount As Long = CopyCounterInfoList.GetByType(eTotalCounterType)
			' If every copy count is negative, the loop adds no row. Both headings then stay set,
			' and the print loop's first row shows the function category.
			If 0 <= nCount Then
				itm = lstCounter.Items.Add(strItemTypeCounter)
				itm.SubItems.Add(strItemName_TotalCounter_Total)
				' Clearing both headings after the first added row stops them from repeating on
				' the later rows of this group.
				strItemTypeCounter = ""
				strItemName_TotalCounter_Total = ""
				''''************************************暫定対応***********************************
				If blnIsMonoMachine Then
					' On a mono machine, BwTotal and BwLarge use the shared keys
					' Message_Counter_TotalCounter_Total and _TotalLarge. Every other member, and
					' every member on a colour machine, uses the section prefix plus the enum
					' member name. For example, BwTotal on a colour machine looks up
					' "Message_Counter_CopyCounter.BwTotal".
					If ((eTotalCounterType = CCopyCounterInfoList.ETotalCopyCounterType.BwTotal) OrElse _
						(eTotalCounterType = CCopyCounterInfoList.ETotalCopyCounterType.BwLarge)) Then
						'トータルの場合
						If (eTotalCounterType = CCopyCounterInfoList.ETotalCopyCounterType.BwTotal) Then
							itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
						ElseIf (eTotalCounterType = CCopyCounterInfoList.ETotalCopyCounterType.BwLarge) Then
							itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
						End If
					Else
						'トータル以外の場合
						itm.SubItems.Add(CResource.GetResource( _
							"Message_Counter_CopyCounter" & _
							"." & eTotalCounterType.ToString(), "", ""))
					End If
				Else
					itm.SubItems.Add(CResource.GetResource( _
					"Message_Counter_CopyCounter" & _
					"." & eTotalCounterType.ToString(), "", ""))
				End If
				''''************************************暫定対応***********************************

				itm.SubItems.Add(nCount.ToString())
			End If
		Next
		'プリントカウンタ
		strItemName_TotalCounter_Total = _
		  CResource.GetResource("Message_Counter_Function.PrintCounter", "", "")
		' The print group repeats the copy loop over ETotalPrintCounterType. Its first row carries
		' the function category only when the copy loop added no row.
		For Each eTotalCounterType As CPrintCounterInfoList.ETotalPrintCounterType In _
		  System.Enum.GetValues(GetType(CPrintCounterInfoList.ETotalPrintCounterType))
			' The count is taken once and used twice: for the non-negative filter and for the
			' value cell.
			Dim nCount As Long = PrintCounterInfoList.GetByType(eTotalCounterType)
			If 0 <= nCount Then
				itm = lstCounter.Items.Add(strItemTypeCounter)
				itm.SubItems.Add(strItemName_TotalCounter_Total)
				strItemTypeCounter = ""
				strItemName_TotalCounter_Total = ""
				''''************************************暫定対応***********************************
				If blnIsMonoMachine Then
					' On a mono machine, the print BwTotal and BwLarge rows use the shared total
					' keys. Every other member uses the "Message_Counter_PrintCounter." prefix
					' plus its enum name.
					If ((eTotalCounterType = CPrintCounterInfoList.ETotalPrintCounterType.BwTotal) OrElse _
						(eTotalCounterType = CPrintCounterInfoList.ETotalPrintCounterType.BwLarge)) Then
						'トータルの場合
						If (eTotalCounterType = CPrintCounterInfoList.ETotalPrintCounterType.BwTotal) Then
							itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
						ElseIf (eTotalCounterType = CPrintCounterInfoList.ETotalPrintCounterType.BwLarge) Then
							itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
						End If
					Else
						'トータル以外の場合
						itm.SubItems.Add(CResource.GetResource( _
							"Message_Counter_PrintCounter" & _
							"." & eTotalCounterType.ToString(), "", ""))
					End If
				Else
					' On a colour machine every print member, including BwTotal, uses the prefixed
					' key, for example "Message_Counter_PrintCounter.BwTotal".
					itm.SubItems.Add(CResource.GetResource( _
					"Message_Counter_PrintCounter" & _
					"." & eTotalCounterType.ToString(), "", ""))
				End If
				''''************************************暫定対応***********************************
				itm.SubItems.Add(nCount.ToString())
			End If
		Next
		'スキャン／ＦＡＸカウンタ
		strItemName_TotalCounter_Total = _
		  CResource.GetResource("Message_Counter_Function.ScanFaxCounter", "", "")
		' The scan/fax group follows the same pattern. Here the members given the shared total
		' labels on a mono machine are DocumentReadTotal and DocumentReadLarge.
		For Each eTotalCounterType As CScanFaxCounterInfoList.ETotalScanFaxCounterType In _
				System.Enum.GetValues(GetType(CScanFaxCounterInfoList.ETotalScanFaxCounterType))
			' As in the other function loops, a negative count skips the member entirely.
			Dim nCount As Long = ScanFaxCounterInfoList.GetByType(eTotalCounterType)
			If 0 <= nCount Then
				itm = lstCounter.Items.Add(strItemTypeCounter)
				itm.SubItems.Add(strItemName_TotalCounter_Total)
				strItemTypeCounter = ""
				strItemName_TotalCounter_Total = ""
				''''************************************暫定対応***********************************
				If blnIsMonoMachine Then
					' DocumentReadTotal maps to Message_Counter_TotalCounter_Total and
					' DocumentReadLarge to Message_Counter_TotalCounter_TotalLarge. The other
					' members use the "Message_Counter_ScanFaxCounter." key.
					If ((eTotalCounterType = CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadTotal) OrElse _
						(eTotalCounterType = CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadLarge)) Then
						'トータルの場合
						If (eTotalCounterType = CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadTotal) Then
							itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
						ElseIf (eTotalCounterType = CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadLarge) Then
							itm.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
						End If
					Else
						'トータル以外の場合
						itm.SubItems.Add(CResource.GetResource( _
							"Message_Counter_ScanFaxCounter" & _
							"." & eTotalCounterType.ToString(), "", ""))
					End If
				Else
					' On a colour machine, scan/fax labels always come from the prefixed key built
					' from the enum member name.
					itm.SubItems.Add(CResource.GetResource( _
					"Message_Counter_ScanFaxCounter" & _
					"." & eTotalCounterType.ToString(), "", ""))
				End If
				''''************************************暫定対応***********************************
				itm.SubItems.Add(nCount.ToString())
			End If
		Next

		'用紙シートカウンタ（枚数）（合計）
		strItemTypeTotalCounter = CResource.GetResource("Message_Counter_PaperSheetCounter", "", "")
		' The three colour total labels are loaded together. The colour ones are used only when
		' blnIsMonoMachine is False.
		strItemName_BlackColorCounter_Total = _
		  CResource.GetResource("Message_Counter_PaperSheetCounter.BlackColorCounterTotal", "", "")
		strItemName_FullColorCounter_Total = _
		  CResource.GetResource("Message_Counter_PaperSheetCounter.FullClolrCounterTotal", "", "")
		strItemName_DoubleColorCounter_Total = _
		  CResource.GetResource( _
			"Message_Counter_PaperSheetCounter.DoubleColorCounterTotal", "", "")
		' The "-" sub-item is set again here because these total rows, like the earlier ones, have
		' no breakdown.
		strItemName_TotalCounter_OtherName = "-"
		' The paper sheet category heading goes only on the black total row. The colour total rows
		' and every per-type sheet row pass "" as their category.
		itm = lstCounter.Items.Add(strItemTypeTotalCounter)
		itm.SubItems.Add(strItemName_BlackColorCounter_Total)
		itm.SubItems.Add(strItemName_TotalCounter_OtherName)
		' Each colour total shows that list's PrintPageTotal entry. This total row is added
		' without the non-negative check the per-type loops use.
		itm.SubItems.Add(BlackPaperSheetInfoList.GetByType( _
		  CPaperSheetInfoList.EPaperSheetType.PrintPageTotal).ToString())
		'２色ＦＣ
		If blnIsMonoMachine = False Then
			' The full-colour and two-colour total rows appear only on colour machines. They sit
			' directly under the black total, before any per-type sheet rows.
			itm = lstCounter.Items.Add("")
			itm.SubItems.Add(strItemName_FullColorCounter_Total)
			itm.SubItems.Add(strItemName_TotalCounter_OtherName)
			itm.SubItems.Add(FullColorPaperSheetInfoList.GetByType( _
			  CPaperSheetInfoList.EPaperSheetType.PrintPageTotal).ToString())
			itm = lstCounter.Items.Add("")
			itm.SubItems.Add(strItemName_DoubleColorCounter_Total)
			itm.SubItems.Add(strItemName_TotalCounter_OtherName)
			itm.SubItems.Add(DoubleColorPaperSheetInfoList.GetByType( _
			  CPaperSheetInfoList.EPaperSheetType.PrintPageTotal).ToString())
		End If
		' One array and one index are shared by the black, full-colour and two-colour loops. Each
		' loop reloads the array before it runs.
		Dim arrPaperSheetType() As CPaperSheetInfoList.EPaperSheetType
		Dim nIndex As Integer
		'用紙シートカウンタ（枚数）（黒）
		strItemName_BlackColorCounter_Total = _
		  CResource.GetResource("Message_Counter_PaperSheetCounter.BlackColorPaper", "", "")
		' The cast turns the Array from Enum.GetValues into a typed array, so nIndex can pick
		' members by position.
		arrPaperSheetType = CType(System.Enum.GetValues(GetType(CPaperSheetInfoList.EPaperSheetType)), _
		  CPaperSheetInfoList.EPaperSheetType())
		' The loop starts at 1, so the member that Enum.GetValues puts first (the array is ordered
		' by underlying value) is never listed here. Renumbering or reordering EPaperSheetType
		' changes which member is skipped. The total row above asks for EPaperSheetType.PrintPageTotal by
		' name.
		For nIndex = 1 To arrPaperSheetType.Length - 1
			Dim eTotalCounterType As CPaperSheetInfoList.EPaperSheetType = arrPaperSheetType(nIndex)
			' Each member's black count is looked up by type. Members with a negative count get no
			' row.
			Dim nCount As Long = BlackPaperSheetInfoList.GetByType(eTotalCounterType)
			If 0 <= nCount Then
				' The category cell is "" because the paper sheet heading is already on the black
				' total row.
				itm = lstCounter.Items.Add("")
				itm.SubItems.Add(strItemName_BlackColorCounter_Total)
				' The "BlackColorPaper" group name goes on the first added row only, matching the
				' one-shot heading pattern used above.
				strItemName_BlackColorCounter_Total = ""
				' The sub-item key is "Message_Counter_BlackColorCounter." followed by the enum
				' member name.
				itm.SubItems.Add(CResource.GetResource( _
				  "Message_Counter_BlackColorCounter" & _
				  "." & eTotalCounterType.ToString(), "", ""))
				itm.SubItems.Add(nCount.ToString())
			End If
		Next
		'用紙シートカウンタ（枚数）（フルカラー）
		If blnIsMonoMachine = False Then
			' The full-colour rows exist only on colour machines. They use the FullColorPaper
			' group name and the "Message_Counter_FullColorCounter." key prefix.
			strItemName_FullColorCounter_Total = _
				CResource.GetResource("Message_Counter_PaperSheetCounter.FullColorPaper", "", "")
			arrPaperSheetType = CType(System.Enum.GetValues(GetType(CPaperSheetInfoList.EPaperSheetType)), _
			  CPaperSheetInfoList.EPaperSheetType())
			For nIndex = 1 To arrPaperSheetType.Length - 1
				Dim eTotalCounterType As CPaperSheetInfoList.EPaperSheetType = arrPaperSheetType(nIndex)
				' The counts come from FullColorPaperSheetInfoList. Members are skipped on a
				' negative count and start from index 1, as in the black loop.
				Dim nCount As Long = FullColorPaperSheetInfoList.GetByType(eTotalCounterType)
				If 0 <= nCount Then
					itm = lstCounter.Items.Add("")
					itm.SubItems.Add(strItemName_FullColorCounter_Total)
					strItemName_FullColorCounter_Total = ""
					itm.SubItems.Add(CResource.GetResource( _
						  "Message_Counter_FullColorCounter" & _
						  "." & eTotalCounterType.ToString(), "", ""))
					itm.SubItems.Add(nCount.ToString())
				End If
			Next
		End If

		'用紙シートカウンタ（枚数）（２色コピー）
		If blnIsMonoMachine = False Then
			' The two-colour rows likewise appear only on colour machines. They use the
			' DoubleColorPaper group name and the "Message_Counter_DoubleColorCounter." key
			' prefix.
			strItemName_DoubleColorCounter_Total = _
				CResource.GetResource("Message_Counter_PaperSheetCounter.DoubleColorPaper", "", "")
			arrPaperSheetType = CType(System.Enum.GetValues(GetType(CPaperSheetInfoList.EPaperSheetType)), _
			  CPaperSheetInfoList.EPaperSheetType())
			For nIndex = 1 To arrPaperSheetType.Length - 1
				Dim eTotalCounterType As CPaperSheetInfoList.EPaperSheetType = arrPaperSheetType(nIndex)
				' The counts come from DoubleColorPaperSheetInfoList, with the same skip rules as
				' the black and full-colour loops.
				Dim nCount As Long = DoubleColorPaperSheetInfoList.GetByType(eTotalCounterType)
				If 0 <= nCount Then
					itm = lstCounter.Items.Add("")
					itm.SubItems.Add(strItemName_DoubleColorCounter_Total)
					strItemName_DoubleColorCounter_Total = ""
					itm.SubItems.Add(CResource.GetResource( _
						  "Message_Counter_DoubleColorCounter" & _
						  "." & eTotalCounterType.ToString(), "", ""))
					itm.SubItems.Add(nCount.ToString())
				End If
			Next
		End If
		'サイズ別用紙枚数カウンタ
		Dim strItemType As String
		' The by-size category heading goes on the first row that passes the filter below, and is
		' then cleared.
		strItemType = CResource.GetResource("Message_Counter_BySizeCounter", "", "")
		' The by-size list is read by index. If it is empty, no rows are added and the heading
		' never appears.
		For nCnt = 0 To BySizeCounterInfoList.Count - 1
			Dim bySizeCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo = _
			  BySizeCounterInfoList(nCnt)
			' The size label key is built from the entry's SizeCode. For example, a SizeCode of
			' "A4" looks up "Message_Counter_BySize.A4".
			strItemName_Counter_Size = _
			  CResource.GetResource("Message_Counter_BySize" & "." & bySizeCounterInfo.SizeCode, "", "")
			' SetPaperType may return a tray name taken from the device data rather than a
			' resource text.
			strItemName_Counter_Type = SetPaperType(bySizeCounterInfo.PaperType)
			' A by-size row is added only when both labels are non-Nothing and neither contains
			' the text "DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin". Any other entry is left out
			' of the list.
			If (strItemName_Counter_Size IsNot Nothing AndAlso _
				strItemName_Counter_Type IsNot Nothing AndAlso _
				strItemName_Counter_Type.IndexOf("DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin") < 0 AndAlso _
				strItemName_Counter_Size.IndexOf("DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin") < 0) Then
				' strItemType is cleared right after the first accepted row. Later by-size rows
				' therefore have an empty category cell.
				itm = lstCounter.Items.Add(strItemType)
				strItemType = ""
				itm.SubItems.Add(strItemName_Counter_Size)
				itm.SubItems.Add(strItemName_Counter_Type)
				' The value cell holds the entry's own Count, not a value looked up from a counter
				' list.
				itm.SubItems.Add(bySizeCounterInfo.Count)
			End If

		Next

	End Sub

	''' <summary>
	''' 更新をする.
	''' </summary>
	Public Sub Refrash()
		' updateDisplay only appends rows, so clearing first keeps a refresh from duplicating the
		' list. The column layout set in myInit is kept.
		lstCounter.Items.Clear()
		' The rebuild reads m_DeviceInfo again. Values updated in that object since the last build
		' appear after this call.
		updateDisplay()
	End Sub

	''' <summary>
	''' 用紙種類の設定
	''' </summary>
	''' <param name="sPaperType">用紙の種類</param>
	''' <returns>用紙の種類を表す文字列</returns>
	''' <remarks></remarks>
	Private Function SetPaperType(ByVal sPaperType As String) As String
		' Only the twenty literal codes CustomPaper1 to CustomPaper20 get the tray-name lookup.
		' Any other code goes to Case Else.
		Select Case (sPaperType)
			Case "CustomPaper1"
				' CustomPaperN reads TrayList(N - 1); for example, CustomPaper3 reads TrayList(2).
				' Without that tray, or with an empty name, its own resource label is returned.
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 0 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(0).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(0).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper1", "", "")
				End If
			Case "CustomPaper2"
				' AndAlso stops the check if the tray list is too short, so TrayList(1) is read
				' only when at least two trays exist.
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 1 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(1).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(1).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper2", "", "")
				End If
			Case "CustomPaper3"
				' Here CustomPaper3 needs Count > 2. Only then is TrayList(2) read and its Name
				' returned, if that Name is not "".
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 2 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(2).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(2).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper3", "", "")
				End If
			Case "CustomPaper4"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 3 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(3).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(3).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper4", "", "")
				End If
			Case "CustomPaper5"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 4 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(4).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(4).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper5", "", "")
				End If
			Case "CustomPaper6"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 5 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(5).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(5).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper6", "", "")
				End If
			Case "CustomPaper7"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 6 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(6).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(6).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper7", "", "")
				End If
			Case "CustomPaper8"
				' The fallback keys for custom papers join the name with an underscore, for
				' example "Message_Counter_PaperType_CustomPaper8". Case Else uses a dot.
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 7 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(7).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(7).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper8", "", "")
				End If
			Case "CustomPaper9"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 8 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(8).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(8).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper9", "", "")
				End If
			Case "CustomPaper10"
				' For CustomPaper10, the guard is Count > 9 before TrayList(9) is used.
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 9 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(9).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(9).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper10", "", "")
				End If
			Case "CustomPaper11"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 10 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(10).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(10).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper11", "", "")
				End If
			Case "CustomPaper12"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 11 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(11).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(11).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper12", "", "")
				End If
			Case "CustomPaper13"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 12 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(12).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(12).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper13", "", "")
				End If
			Case "CustomPaper14"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 13 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(13).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(13).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper14", "", "")
				End If
			Case "CustomPaper15"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 14 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(14).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(14).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper15", "", "")
				End If
			Case "CustomPaper16"
				' For CustomPaper16, the guard is Count > 15 before TrayList(15) is used.
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 15 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(15).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(15).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper16", "", "")
				End If
			Case "CustomPaper17"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 16 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(16).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(16).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper17", "", "")
				End If
			Case "CustomPaper18"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 17 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(17).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(17).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper18", "", "")
				End If
			Case "CustomPaper19"
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 18 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(18).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(18).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper19", "", "")
				End If
			Case "CustomPaper20"
				' CustomPaper20 is the highest mapped code and reads TrayList(19). A tray list
				' longer than twenty entries is never consulted beyond that index.
				If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 19 AndAlso m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(19).Name <> "" Then
					Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(19).Name
				Else
					Return CResource.GetResource("Message_Counter_PaperType_CustomPaper20", "", "")
				End If
			' For any other code the key is "Message_Counter_PaperType." followed by the code, for
			' example "Message_Counter_PaperType.Plain" for "Plain". The result is then subject to
			' the filter in updateDisplay.
			Case Else
				Return CResource.GetResource("Message_Counter_PaperType" & _
											 "." & sPaperType, "", "")
		End Select
	End Function
End Class
End Namespace
