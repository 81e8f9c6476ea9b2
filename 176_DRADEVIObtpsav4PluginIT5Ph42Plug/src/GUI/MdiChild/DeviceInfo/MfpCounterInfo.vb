' Fills a Windows Forms list view with a device's counters, one row per counter, read from the
' device object given to the constructor. The constructor builds the designer controls, records
' whether the device is a Solrovik S model and calls myInit to style the list and stretch its last
' column. The Load handler then calls updateDisplay once. updateDisplay walks the counter lists in
' a fixed order (total, function, paper-sheet, then by-size counters) and picks enum sets by the
' A4, mono and Solrovik S flags. It only appends rows, so Refrash clears the list before calling
' it again, while SetPaperType turns a by-size counter's paper type into a label, preferring tray
' names for custom papers.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Namespace GUI.MdiChild.DeviceInfo
''' <summary>
''' Each row has four cells: a section title, a group heading, a detail label and the value. Each
''' section's titles appear only on its first shown row. The variables holding them are set to empty
''' after that row, so later rows in the same section leave those cells blank.
''' </summary>
Public Class MfpCounterInfo
    Inherits AbstractMfpView

    ''' <summary>
    ''' Set once in the constructor from the device and read by updateDisplay to choose the scan/fax
    ''' enum and accessor. Assigning Nothing to a Boolean gives False, so it reads False until the
    ''' constructor sets it.
    ''' </summary>
    Private myIsSolrovikSDevice As Boolean = Nothing

    ''' <summary>
    ''' _DeviceInfo must not be Nothing, because IsSolrovikSDevice is called on it directly after
    ''' the base constructor runs.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)

        ' The base constructor receives the three info objects first. m_DeviceInfo and
        ' m_ParameterInfo, used throughout this class without being declared in it, are inherited
        ' members of AbstractMfpView.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        'デバイスがKronosS機の場合は構造体を絞り込む

        myIsSolrovikSDevice = _DeviceInfo.IsSolrovikSDevice()
        ' InitializeComponent has to run before myInit, because myInit styles and resizes
        ' lstCounter and uses ToolTip1. The Solrovik S flag is set before Load, and updateDisplay
        ' reads it when Load fires.
        myInit()

    End Sub

    ''' <summary>
    ''' Prepares lstCounter once per form instance. It applies the shared control and list-view
    ''' styles, rebuilds the columns from the parameter's column setting, and then sizes the last
    ''' column to the width the other columns leave over. Refrash does not call it again, so the
    ''' column layout stays as set here.
    ''' </summary>
    Private Sub myInit()
        'フォームコントロールスタイル設定
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        'ListView設定
        CFormUtility.SetListViewStyle(Me.lstCounter, Nothing, Nothing, False)
        'ListViewのコラム再取得
        Utility.CDeviceCounterInfo.ResetListColumns(m_ParameterInfo.DeviceCounterInfoColumn, lstCounter)

        ' Running total of the width of every column except the last, each one counted with 6
        ' extra pixels.
        Dim intSumColumnWidth As Integer = 0
        Dim intColumnWidth As Integer

        ' The loop stops at Count - 2, so the last column is left out of the sum. With a single
        ' column it runs zero times and that column gets the whole list width. At least one column
        ' must exist, because the last index is read further down.
        For i As Integer = 0 To (Me.lstCounter.Columns.Count - 2)
            ' Example: three leading columns of 100, 120 and 80 add up to 106 + 126 + 86 = 318
            ' once the 6-pixel allowance is added to each.
            intSumColumnWidth = intSumColumnWidth + (Me.lstCounter.Columns(i).Width + 6)
        Next
        ' Continuing the example, a list 500 wide leaves 500 - 318 = 182 for the last column.
        intColumnWidth = Me.lstCounter.Width - intSumColumnWidth

        ' If the leading columns already fill the list, the remainder can be zero or negative. A
        ' list 300 wide with the same columns gives 300 - 318 = -18, which is raised to 20 so the
        ' last column keeps a usable width.
        If intColumnWidth < 20 Then
            intColumnWidth = 20
        End If

        ' Columns.Count - 1 is the last column. This runs after ResetListColumns, so it sizes the
        ' rebuilt column set and not the designer's.
        Me.lstCounter.Columns(Me.lstCounter.Columns.Count - 1).Width = intColumnWidth

    End Sub 'myInit

    '**************************************************
    '*　ロード処理
    '**************************************************
    Private Sub MfpCounterInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '表示
        updateDisplay()

    End Sub 'MfpCounterInfo_Load

    ''' <summary>
    ''' Appends rows for every counter group and never clears the list, so calling it twice without
    ''' clearing would duplicate every row; Refrash does the clearing. The order is fixed: total
    ''' counters, then function counters (copy, print, scan/fax), then paper-sheet totals and
    ''' per-type sheet counts, and finally by-size counters.
    ''' </summary>
    Private Sub updateDisplay()

        ' item always points at the most recently added row, so each following SubItems.Add
        ' extends that row by one cell.
        Dim item As ListViewItem = Nothing

        ' All counter sources are read up front from m_DeviceInfo.AdminDeviceInfo.CounterInfo. The
        ' method only reads them and writes nothing back to the device data.
        Dim totalCounterInfoList As CTotalCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.TotalCounterInfoList

        ' The black, full-color and two-color sheet lists share the CPaperSheetInfoList type. The
        ' same enums and the same GetByType and GetByTypeA4 calls therefore serve all three
        ' per-type sections further down.
        Dim blackCounterInfoList As CPaperSheetInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.BlackCounterInfoList
        Dim fullColorCounterInfoList As CPaperSheetInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.FullColorCounterInfoList
        Dim doubleColorCounterInfoList As CPaperSheetInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList
        Dim copyCounterInfoList As CCopyCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.CopyCounterInfoList
        Dim printCounterInfoList As CPrintCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.PrintCounterInfoList
        Dim scanCounterInfoList As CScanFaxCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.ScanFaxCounterInfoList
        Dim modeCounterInfoList As Counter.Parameter.CModeCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.ModeCounterInfoList
        Dim bySizeCounterInfoList As Counter.Parameter.CBySizeCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.BySizeCounterInfoList
        ' When isQB is True, the color and two-color sheet rows are left out and the black total
        ' labels in the function loops are swapped for shared total labels.
        Dim isQB As Boolean = m_DeviceInfo.IsMonoMachine

        ' These title variables are reused as section and group headings throughout the method.
        ' Each new section assigns them before its first row, and the loops set them to empty
        ' after the first row they add.
        Dim blackCounterTitles As String = CResource.GetResource("Message_Counter_TotalCounter", "", "")
        Dim fullcCounterTitles As String = CResource.GetResource("Message_Counter_TotalCounter.Total", "", "")
        ' A dash fills the detail cell of rows that have no detail level, so every row still has
        ' four cells.
        Dim noneCounterHeader As String = "-"
        ' First total-counter row: the section title goes in cell 0, the total heading in cell 1,
        ' a dash in cell 2 and the PrintPageTotal value in cell 3.
        item = Me.lstCounter.Items.Add(blackCounterTitles)
        item.SubItems.Add(fullcCounterTitles)
        item.SubItems.Add(noneCounterHeader)
        Dim fullcCounterHeader As String
        Dim doubleCounterHeader As String
        Dim lngPaperSheetTotal As Long
        ' lngPaperSheetTotal is overwritten by each GetByType call and turned into text right
        ' away. Unlike the loops further down, this block adds each row whatever the value,
        ' negative values included.
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PrintPageTotal)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        ' Continuation rows pass an empty string as cell 0, so only the first row of the section
        ' carries its title.
        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.DuplexTotal", "", ""))
        item.SubItems.Add(noneCounterHeader)
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.DuplexTotal)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Document", "", ""))
        item.SubItems.Add(noneCounterHeader)
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.Document)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Paper", "", ""))
        item.SubItems.Add(noneCounterHeader)
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.Paper)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PrintPageTotal", "", ""))
        item.SubItems.Add(noneCounterHeader)
        ' Reads the same PrintPageTotal type as the first row, so both rows show one value under
        ' different labels.
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PrintPageTotal)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        'サイズカウンタ設定
        If (Not (m_DeviceInfo.IsA4Device)) Then
            ' Non-A4 devices list A3, A4 and B4, with the paper-size heading on the A3 row. A4
            ' devices get only an A4 row, which then carries the heading. Counting the later
            ' blocks too, an A4 device shows six size rows (A4, B5, Statement, Letter, Legal,
            ' Other) where a non-A4 device shows ten.
            item = Me.lstCounter.Items.Add("")
            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSize", "", ""))
            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA3", "", ""))
            lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeA3)
            item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

            item = Me.lstCounter.Items.Add("")
            ' Later rows of a group request an empty resource key for cell 1 instead of the group
            ' heading, which stays on the group's first row.
            item.SubItems.Add(CResource.GetResource("", "", ""))
            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA4", "", ""))
            lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeA4)
            item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

            item = Me.lstCounter.Items.Add("")
            item.SubItems.Add(CResource.GetResource("", "", ""))
            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeB4", "", ""))
            lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeB4)
            item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))
        Else
            item = Me.lstCounter.Items.Add("")
            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSize", "", ""))
            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA4", "", ""))
            lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeA4)
            item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))
        End If

        ' B5, Statement, Letter and Legal rows are added for every device, whichever size branch
        ' ran above.
        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeB5", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeB5)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeStatement", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeStatement)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))


        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLetter", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeLetter)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLegal", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeLegal)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        ' Ledger and Long are added only for non-A4 devices, using the same IsA4Device test as the
        ' first size block.
        If (Not (m_DeviceInfo.IsA4Device)) Then
            item = Me.lstCounter.Items.Add("")
            item.SubItems.Add(CResource.GetResource("", "", ""))
            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLedger", "", ""))
            lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeLedger)
            item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

            item = Me.lstCounter.Items.Add("")
            item.SubItems.Add(CResource.GetResource("", "", ""))
            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLong", "", ""))
            lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeLong)
            item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))
        End If

        ' Other closes the size group and is added for all devices.
        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeOther", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeOther)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        '用紙種類カウンタ
        'ノーマル紙
        item = Me.lstCounter.Items.Add("")
        ' The paper-type group puts its heading on the normal-paper row, then adds not-duplex,
        ' user and other rows, each showing its value as read.
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperType", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeNormal", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperTypeNormal)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeNotDuplex", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperTypeNotDuplex)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        'ユーザー登録紙
        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeUser", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperTypeUser)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        'その他(特殊紙)
        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeOther", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperTypeOther)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        'Nin1
        item = Me.lstCounter.Items.Add("")
        ' The N-in-1 group puts its heading on the 2-in-1 row, then adds 4-in-1 and other rows.
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin1", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin12in1", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.Nin12in1)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin14in1", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.Nin14in1)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        item = Me.lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin1Other", "", ""))
        lngPaperSheetTotal = totalCounterInfoList.GetByType(CTotalCounterInfoList.ETotalCounterType2.Nin1Other)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        ' The function section starts here. blackCounterTitles now holds the function title, which
        ' appears only on the first function row, added by whichever of the loops below adds a row
        ' first.
        blackCounterTitles = CResource.GetResource("Message_Counter_Function", "", "")

        ' lngCount is shared by the copy, print and scan/fax loops. A negative count means that
        ' type gets no row, so if a device reports negatives for every type in a group, that group
        ' shows no rows and no heading.
        Dim lngCount As Long = 0
        fullcCounterHeader = CResource.GetResource("Message_Counter_Function.CopyCounter", "", "")
        ' Enum.GetValues returns the copy types sorted by their numeric values, so the rows follow
        ' that order.
        For Each copytype As CCopyCounterInfoList.ETotalCopyCounterType In CType([Enum].GetValues(GetType(CCopyCounterInfoList.ETotalCopyCounterType)), CCopyCounterInfoList.ETotalCopyCounterType())
            lngCount = copyCounterInfoList.GetByType(copytype)
            ' Only non-negative counts get a row. The row's cell 0 and cell 1 take the current
            ' titles, which are then cleared.
            If lngCount >= 0 Then
                item = Me.lstCounter.Items.Add(blackCounterTitles)
                item.SubItems.Add(fullcCounterHeader)
                ' Because the title is cleared here, the print loop's first row shows no function
                ' title in cell 0 once the copy loop has added any row. The print loop shows the
                ' title only when every copy count was negative.
                blackCounterTitles = ""
                fullcCounterHeader = ""
                ' On mono machines, the black-and-white total and large counters use the shared total labels instead of
                ' the copy-specific keys. The print and scan/fax loops below apply the same rule.
                If (isQB) AndAlso ((copytype = CCopyCounterInfoList.ETotalCopyCounterType.BwTotal) OrElse (copytype = CCopyCounterInfoList.ETotalCopyCounterType.BwLarge)) Then
                    If copytype = CCopyCounterInfoList.ETotalCopyCounterType.BwTotal Then
                        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                    Else
                        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                    End If
                Else
                    ' All other types take their label from a key built from the enum member name.
                    ' For example, a member named X reads Message_Counter_CopyCounter.X, so
                    ' renaming an enum member changes the key that is looked up.
                    item.SubItems.Add(CResource.GetResource("Message_Counter_CopyCounter." & copytype.ToString, "", ""))
                End If
                ' The count is written as text in the value cell.
                item.SubItems.Add(Convert.ToString(lngCount))
            End If
        Next

        ' The print heading is set before the branch, so the standard loop and the A4 loop both
        ' use it for their first listed row.
        fullcCounterHeader = CResource.GetResource("Message_Counter_Function.PrintCounter", "", "")
        If Not (m_DeviceInfo.IsA4Device) Then
            ' Non-A4 devices use ETotalPrintCounterType with GetByType, and A4 devices use
            ' ETotalPrintCounterTypeA4 with GetByTypeA4. Each enum has to be paired with its own
            ' accessor.
            For Each printtype As CPrintCounterInfoList.ETotalPrintCounterType In CType([Enum].GetValues(GetType(CPrintCounterInfoList.ETotalPrintCounterType)), CPrintCounterInfoList.ETotalPrintCounterType())
                lngCount = printCounterInfoList.GetByType(printtype)
                If lngCount >= 0 Then
                    item = Me.lstCounter.Items.Add(blackCounterTitles)
                    item.SubItems.Add(fullcCounterHeader)
                    blackCounterTitles = ""
                    fullcCounterHeader = ""
                    If (isQB) AndAlso ((printtype = CPrintCounterInfoList.ETotalPrintCounterType.BwTotal) OrElse (printtype = CPrintCounterInfoList.ETotalPrintCounterType.BwLarge)) Then
                        If printtype = CPrintCounterInfoList.ETotalPrintCounterType.BwTotal Then
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                        Else
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                        End If
                    Else
                        ' The key uses the member name of whichever print enum is in use, so A4
                        ' and non-A4 members with the same name share one label.
                        item.SubItems.Add(CResource.GetResource("Message_Counter_PrintCounter." & printtype.ToString, "", ""))
                    End If
                    item.SubItems.Add(Convert.ToString(lngCount))
                End If
            Next
        Else
            ' The A4 branch repeats the standard loop's row, heading and mono-label rules, but
            ' draws its values from GetByTypeA4.
            For Each printtype As CPrintCounterInfoList.ETotalPrintCounterTypeA4 In CType([Enum].GetValues(GetType(CPrintCounterInfoList.ETotalPrintCounterTypeA4)), CPrintCounterInfoList.ETotalPrintCounterTypeA4())
                lngCount = printCounterInfoList.GetByTypeA4(printtype)
                If lngCount >= 0 Then
                    item = Me.lstCounter.Items.Add(blackCounterTitles)
                    item.SubItems.Add(fullcCounterHeader)
                    blackCounterTitles = ""
                    fullcCounterHeader = ""
                    If (isQB) AndAlso ((printtype = CPrintCounterInfoList.ETotalPrintCounterTypeA4.BwTotal) OrElse (printtype = CPrintCounterInfoList.ETotalPrintCounterTypeA4.BwLarge)) Then
                        If printtype = CPrintCounterInfoList.ETotalPrintCounterTypeA4.BwTotal Then
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                        Else
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                        End If
                    Else
                        item.SubItems.Add(CResource.GetResource("Message_Counter_PrintCounter." & printtype.ToString, "", ""))
                    End If
                    item.SubItems.Add(Convert.ToString(lngCount))
                End If
            Next
        End If

        ' Devices other than Solrovik S list scan/fax counters from the standard enum.
        If (myIsSolrovikSDevice = False) Then
            ' The print loop has already set fullcCounterHeader to empty if it added a row.
            ' Assigning it again here gives the first scan/fax row its own group heading.
            fullcCounterHeader = CResource.GetResource("Message_Counter_Function.ScanFaxCounter", "", "")
            For Each scantype As CScanFaxCounterInfoList.ETotalScanFaxCounterType In CType([Enum].GetValues(GetType(CScanFaxCounterInfoList.ETotalScanFaxCounterType)), CScanFaxCounterInfoList.ETotalScanFaxCounterType())
                ' GetByType here takes the standard scan/fax enum, and negative results are
                ' skipped, as in the copy and print loops.
                lngCount = scanCounterInfoList.GetByType(scantype)
                If lngCount >= 0 Then
                    item = Me.lstCounter.Items.Add(blackCounterTitles)
                    item.SubItems.Add(fullcCounterHeader)
                    blackCounterTitles = ""
                    fullcCounterHeader = ""
                    ' For mono devices, DocumentReadTotal and DocumentReadLarge get the shared
                    ' total labels, the same way BwTotal and BwLarge do in the copy and print
                    ' loops.
                    If (isQB) AndAlso ((scantype = CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadTotal) OrElse (scantype = CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadLarge)) Then
                        If scantype = CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadTotal Then
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                        Else
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                        End If
                    Else
                        item.SubItems.Add(CResource.GetResource("Message_Counter_ScanFaxCounter." & scantype.ToString, "", ""))
                    End If
                    item.SubItems.Add(Convert.ToString(lngCount))
                End If
            Next
        Else
            ' Solrovik S devices use their own scan/fax enum and GetByTypeSolrovikSDevice. They also
            ' use a separate heading variable, so fullcCounterHeader is left as it was after the
            ' print loop.
            Dim solrovikSBlackCounterTitles As String = CResource.GetResource("Message_Counter_Function.ScanFaxCounter", "", "")
            ' The Solrovik S scan/fax enum is listed in ascending value order, with negative counts
            ' dropped.
            For Each scantype As CScanFaxCounterInfoList.ETotalScanFaxCounterTypeForSolrovikS In CType([Enum].GetValues(GetType(CScanFaxCounterInfoList.ETotalScanFaxCounterTypeForSolrovikS)), CScanFaxCounterInfoList.ETotalScanFaxCounterTypeForSolrovikS())
                ' GetByTypeSolrovikSDevice takes members of the Solrovik S enum. The labels use
                ' the same Message_Counter_ScanFaxCounter prefix as on other devices.
                lngCount = scanCounterInfoList.GetByTypeSolrovikSDevice(scantype)
                If lngCount >= 0 Then
                    item = Me.lstCounter.Items.Add(blackCounterTitles)
                    ' The first listed Solrovik S row takes the scan/fax heading from the local
                    ' variable, which is then cleared just as the shared headings are cleared in
                    ' the other loops.
                    item.SubItems.Add(solrovikSBlackCounterTitles)
                    blackCounterTitles = ""
                    solrovikSBlackCounterTitles = ""
                    If (isQB) AndAlso ((scantype = CScanFaxCounterInfoList.ETotalScanFaxCounterTypeForSolrovikS.DocumentReadTotal) OrElse (scantype = CScanFaxCounterInfoList.ETotalScanFaxCounterTypeForSolrovikS.DocumentReadLarge)) Then
                        If scantype = CScanFaxCounterInfoList.ETotalScanFaxCounterTypeForSolrovikS.DocumentReadTotal Then
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                        Else
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                        End If
                    Else
                        item.SubItems.Add(CResource.GetResource("Message_Counter_ScanFaxCounter." & scantype.ToString, "", ""))
                    End If
                    item.SubItems.Add(Convert.ToString(lngCount))
                End If
            Next
        End If

        '用紙枚数カウンタ設定
        blackCounterTitles = CResource.GetResource("Message_Counter_PaperSheetCounter", "", "")
        ' Paper-sheet section: the title variables are reassigned to the black, full-color and
        ' two-color total labels. The first row always shows the black total.
        fullcCounterTitles = CResource.GetResource("Message_Counter_PaperSheetCounter.BlackColorCounterTotal", "", "")
        fullcCounterHeader = CResource.GetResource("Message_Counter_PaperSheetCounter.FullClolrCounterTotal", "", "")
        doubleCounterHeader = CResource.GetResource("Message_Counter_PaperSheetCounter.DoubleColorCounterTotal", "", "")
        item = Me.lstCounter.Items.Add(blackCounterTitles)
        item.SubItems.Add(fullcCounterTitles)
        item.SubItems.Add(noneCounterHeader)
        ' The totals read the PrintPageTotal member of each sheet list. Like the total-counter
        ' rows, they are added whatever the value.
        lngPaperSheetTotal = blackCounterInfoList.GetByType(CPaperSheetInfoList.EPaperSheetType.PrintPageTotal)
        item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

        'ブラック＆ホワイト機の場合、総合計だけ出力
        If isQB = False Then
            ' Reached only on non-mono devices. It adds the full-color and two-color totals below
            ' the black total, each with a dash in the detail cell.
            item = Me.lstCounter.Items.Add("")
            item.SubItems.Add(fullcCounterHeader)
            item.SubItems.Add(noneCounterHeader)
            lngPaperSheetTotal = fullColorCounterInfoList.GetByType(CPaperSheetInfoList.EPaperSheetType.PrintPageTotal)
            item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))

            item = Me.lstCounter.Items.Add("")
            item.SubItems.Add(doubleCounterHeader)
            item.SubItems.Add(noneCounterHeader)
            lngPaperSheetTotal = doubleColorCounterInfoList.GetByType(CPaperSheetInfoList.EPaperSheetType.PrintPageTotal)
            item.SubItems.Add(Convert.ToString(lngPaperSheetTotal))
        End If


        'ブラックカウンタ設定
        blackCounterTitles = CResource.GetResource("Message_Counter_PaperSheetCounter.BlackColorPaper", "", "")
        ' counterValue is shared by the black, full-color and two-color per-type loops.
        Dim counterValue As Long
        If Not (m_DeviceInfo.IsA4Device) Then
            ' Non-A4 devices list EPaperSheetType members through GetByType, and A4 devices list
            ' EPaperSheetTypeA4 members through GetByTypeA4.
            Dim sheetTypes() As CPaperSheetInfoList.EPaperSheetType = CType([Enum].GetValues(GetType(CPaperSheetInfoList.EPaperSheetType)), CPaperSheetInfoList.EPaperSheetType())
            Dim sheetType As CPaperSheetInfoList.EPaperSheetType
            ' The index starts at 1, so the first value returned by Enum.GetValues is never
            ' listed. All six per-type sheet loops in this method follow this rule.
            For ii As Integer = 1 To sheetTypes.Length - 1
                sheetType = sheetTypes(ii)
                counterValue = blackCounterInfoList.GetByType(sheetType)
                If (counterValue >= 0) Then
                    item = Me.lstCounter.Items.Add("")
                    ' Cell 0 stays empty here. The black-paper heading sits in cell 1 of the first
                    ' listed type and is then cleared, whereas the function section puts its title
                    ' in cell 0.
                    item.SubItems.Add(blackCounterTitles)
                    blackCounterTitles = ""
                    ' The detail label key is built from the member name, for example
                    ' Message_Counter_BlackColorCounter followed by a dot and the sheet type's
                    ' name.
                    item.SubItems.Add(CResource.GetResource("Message_Counter_BlackColorCounter." & sheetType.ToString, "", ""))
                    item.SubItems.Add(Convert.ToString(counterValue))
                End If
            Next
        Else
            ' The A4 branch follows the same rules as the standard branch, using the A4 enum and
            ' the GetByTypeA4 accessor.
            Dim sheetTypes() As CPaperSheetInfoList.EPaperSheetTypeA4 = CType([Enum].GetValues(GetType(CPaperSheetInfoList.EPaperSheetTypeA4)), CPaperSheetInfoList.EPaperSheetTypeA4())
            Dim sheetType As CPaperSheetInfoList.EPaperSheetTypeA4
            For ii As Integer = 1 To sheetTypes.Length - 1
                sheetType = sheetTypes(ii)
                counterValue = blackCounterInfoList.GetByTypeA4(sheetType)
                If (counterValue >= 0) Then
                    item = Me.lstCounter.Items.Add("")
                    item.SubItems.Add(blackCounterTitles)
                    blackCounterTitles = ""
                    item.SubItems.Add(CResource.GetResource("Message_Counter_BlackColorCounter." & sheetType.ToString, "", ""))
                    item.SubItems.Add(Convert.ToString(counterValue))
                End If
            Next
        End If

        'ブラック＆ホワイト機の場合、総合計だけ出力
        If isQB = False Then
            ' fullcCounterTitles held the black total label above. It is reassigned to the
            ' full-color heading, which goes in cell 1 of the first listed type.
            fullcCounterTitles = CResource.GetResource("Message_Counter_PaperSheetCounter.FullColorPaper", "", "")
            If Not (m_DeviceInfo.IsA4Device) Then
                Dim sheetTypes() As CPaperSheetInfoList.EPaperSheetType = CType([Enum].GetValues(GetType(CPaperSheetInfoList.EPaperSheetType)), CPaperSheetInfoList.EPaperSheetType())
                Dim sheetType As CPaperSheetInfoList.EPaperSheetType
                For ii As Integer = 1 To sheetTypes.Length - 1
                    sheetType = sheetTypes(ii)
                    ' Full-color rows use the Message_Counter_FullColorCounter prefix, and
                    ' negative values are skipped.
                    counterValue = fullColorCounterInfoList.GetByType(sheetType)
                    If counterValue >= 0 Then
                        item = Me.lstCounter.Items.Add("")
                        item.SubItems.Add(fullcCounterTitles)
                        fullcCounterTitles = ""
                        item.SubItems.Add(CResource.GetResource("Message_Counter_FullColorCounter." & sheetType.ToString, "", ""))
                        item.SubItems.Add(Convert.ToString(counterValue))
                    End If
                Next
            Else
                Dim sheetTypes() As CPaperSheetInfoList.EPaperSheetTypeA4 = CType([Enum].GetValues(GetType(CPaperSheetInfoList.EPaperSheetTypeA4)), CPaperSheetInfoList.EPaperSheetTypeA4())
                Dim sheetType As CPaperSheetInfoList.EPaperSheetTypeA4
                For ii As Integer = 1 To sheetTypes.Length - 1
                    sheetType = sheetTypes(ii)
                    ' The A4 full-color loop pairs EPaperSheetTypeA4 with GetByTypeA4, as the
                    ' black A4 loop does.
                    counterValue = fullColorCounterInfoList.GetByTypeA4(sheetType)
                    If counterValue >= 0 Then
                        item = Me.lstCounter.Items.Add("")
                        item.SubItems.Add(fullcCounterTitles)
                        fullcCounterTitles = ""
                        item.SubItems.Add(CResource.GetResource("Message_Counter_FullColorCounter." & sheetType.ToString, "", ""))
                        item.SubItems.Add(Convert.ToString(counterValue))
                    End If
                Next
            End If
        End If

        'ブラック＆ホワイト機の場合、総合計だけ出力
        If isQB = False Then
            ' doubleCounterHeader likewise switches to the two-color heading. Mono devices skip
            ' both color blocks, so they show only black per-type rows.
            doubleCounterHeader = CResource.GetResource("Message_Counter_PaperSheetCounter.DoubleColorPaper", "", "")
            If Not (m_DeviceInfo.IsA4Device) Then
                Dim sheetTypes() As CPaperSheetInfoList.EPaperSheetType = CType([Enum].GetValues(GetType(CPaperSheetInfoList.EPaperSheetType)), CPaperSheetInfoList.EPaperSheetType())
                Dim sheetType As CPaperSheetInfoList.EPaperSheetType
                For ii As Integer = 1 To sheetTypes.Length - 1
                    sheetType = sheetTypes(ii)
                    ' Two-color rows use the Message_Counter_DoubleColorCounter prefix and follow
                    ' the same skip and heading rules as the other sheet loops.
                    counterValue = doubleColorCounterInfoList.GetByType(sheetType)
                    If counterValue >= 0 Then
                        item = Me.lstCounter.Items.Add("")
                        item.SubItems.Add(doubleCounterHeader)
                        doubleCounterHeader = ""
                        item.SubItems.Add(CResource.GetResource("Message_Counter_DoubleColorCounter." & sheetType.ToString, "", ""))
                        item.SubItems.Add(Convert.ToString(counterValue))
                    End If
                Next
            Else
                Dim sheetTypes() As CPaperSheetInfoList.EPaperSheetTypeA4 = CType([Enum].GetValues(GetType(CPaperSheetInfoList.EPaperSheetTypeA4)), CPaperSheetInfoList.EPaperSheetTypeA4())
                Dim sheetType As CPaperSheetInfoList.EPaperSheetTypeA4
                For ii As Integer = 1 To sheetTypes.Length - 1
                    sheetType = sheetTypes(ii)
                    counterValue = doubleColorCounterInfoList.GetByTypeA4(sheetType)
                    If counterValue >= 0 Then
                        item = Me.lstCounter.Items.Add("")
                        item.SubItems.Add(doubleCounterHeader)
                        doubleCounterHeader = ""
                        item.SubItems.Add(CResource.GetResource("Message_Counter_DoubleColorCounter." & sheetType.ToString, "", ""))
                        item.SubItems.Add(Convert.ToString(counterValue))
                    End If
                Next
            End If
        End If

        '用紙種類別カウンタ
        fullcCounterHeader = CResource.GetResource("Message_Counter_BySizeCounter", "", "")

        ' By-size section: fullcCounterHeader now holds its title, which goes in cell 0 of the
        ' first row that passes the filter below.
        Dim counterInfo As Counter.Parameter.CBySizeCounterInfo
        Dim strSize As String
        Dim strPaperType As String

        ' Walks the list by index from 0. An empty list adds no rows, and the by-size title is
        ' then never shown.
        For ii As Integer = 0 To bySizeCounterInfoList.Count - 1
            counterInfo = bySizeCounterInfoList.Item(ii)

            ' The size code is appended to the key prefix, so a code S reads
            ' Message_Counter_BySize.S.
            strSize = CResource.GetResource("Message_Counter_BySize." & counterInfo.SizeCode, "", "")
            ' SetPaperType resolves custom paper types to tray names where a named tray exists;
            ' other types get a resource label.
            strPaperType = SetPaperType(counterInfo.PaperType)

            ' A row is added only when both labels exist and neither contains the text
            ' DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin. A counter that fails any test is skipped
            ' without touching the heading, so the heading moves on to the next counter that
            ' passes.
            If Not strSize Is Nothing AndAlso Not strPaperType Is Nothing AndAlso _
            strPaperType.IndexOf("DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin") < 0 AndAlso _
            strSize.IndexOf("DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin") < 0 Then
                item = Me.lstCounter.Items.Add(fullcCounterHeader)
                fullcCounterHeader = ""
                item.SubItems.Add(strSize)
                item.SubItems.Add(strPaperType)
                ' Count is passed to SubItems.Add directly, not through Convert.ToString as in the
                ' other sections.
                item.SubItems.Add(counterInfo.Count)
            End If
        Next

    End Sub

    ''' <summary>
    ''' 画面情報の更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refrash()
        '初期化
        Me.lstCounter.Items.Clear()
        'カウンタリスト再設定
        Me.updateDisplay()
    End Sub

    ''' <summary>
    ''' 各機種に対応したトレイ名を設定する
    ''' </summary>
    ''' <param name="sPaperType">用紙種類</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetPaperType(ByVal sPaperType As String) As String

        ' CustomPaperN returns the name of TrayList(N - 1). For example, CustomPaper3 gives
        ' TrayList(2).Name. Without that tray, or with an empty name, its own resource label is
        ' returned.
        Select Case sPaperType
            ' Each CustomPaperN case checks Count > N - 1 before indexing. AndAlso stops
            ' evaluation before TrayList(N - 1) is read when that tray is absent.
            Case "CustomPaper1"
                ' With an empty TrayList, Count > 0 fails, so no tray name is read and the
                ' CustomPaper1 resource label is returned instead.
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 0 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(0).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(0).Name
                End If
                ' The fallback keys use an underscore before CustomPaperN, while Case Else builds
                ' its key with a dot.
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper1", "", "")
            Case "CustomPaper2"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 1 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(1).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(1).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper2", "", "")
            Case "CustomPaper3"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 2 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(2).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(2).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper3", "", "")
            Case "CustomPaper4"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 3 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(3).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(3).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper4", "", "")
            Case "CustomPaper5"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 4 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(4).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(4).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper5", "", "")
            Case "CustomPaper6"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 5 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(5).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(5).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper6", "", "")
            Case "CustomPaper7"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 6 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(6).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(6).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper7", "", "")
            Case "CustomPaper8"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 7 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(7).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(7).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper8", "", "")
            Case "CustomPaper9"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 8 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(8).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(8).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper9", "", "")
            ' Two-digit cases keep the same offset: CustomPaper10 needs at least ten trays and
            ' reads TrayList(9).
            Case "CustomPaper10"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 9 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(9).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(9).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper10", "", "")
            Case "CustomPaper11"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 10 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(10).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(10).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper11", "", "")
            Case "CustomPaper12"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 11 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(11).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(11).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper12", "", "")
            Case "CustomPaper13"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 12 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(12).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(12).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper13", "", "")
            Case "CustomPaper14"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 13 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(13).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(13).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper14", "", "")
            Case "CustomPaper15"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 14 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(14).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(14).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper15", "", "")
            Case "CustomPaper16"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 15 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(15).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(15).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper16", "", "")
            Case "CustomPaper17"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 16 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(16).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(16).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper17", "", "")
            Case "CustomPaper18"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 17 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(17).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(17).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper18", "", "")
            Case "CustomPaper19"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 18 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(18).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(18).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper19", "", "")
            ' CustomPaper20 is the highest mapped type. CustomPaper21, or any value not named in a
            ' case, falls through to Case Else.
            Case "CustomPaper20"
                If Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count > 19 AndAlso Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(19).Name <> "" Then
                    Return Me.m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(19).Name
                End If
                Return CResource.GetResource("Message_Counter_PaperType_CustomPaper20", "", "")
            Case Else
                ' Any other paper type gets a resource label keyed by its own name, with no tray
                ' lookup. For example, Plain reads Message_Counter_PaperType.Plain.
                Return CResource.GetResource("Message_Counter_PaperType." & sPaperType, "", "")
        End Select

    End Function

End Class
End Namespace
