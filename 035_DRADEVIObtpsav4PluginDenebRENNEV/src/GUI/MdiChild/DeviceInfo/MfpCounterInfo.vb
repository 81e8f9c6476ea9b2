' Fills a four-column list view with the counters held by the device object passed to the
' constructor. Each row has a group label, a sub label, a detail label and a count. The
' constructor builds the columns and stretches the last one to fill the list. The Load event then
' calls updateDisplay once, and Refrash clears the rows and calls it again. updateDisplay walks
' the total, copy, print, scan/fax, paper-sheet and by-size counters in a fixed order, choosing
' rows by whether the device is an A4 device and whether it is mono. SetPaperType turns each
' by-size paper type into a label, using device tray names for the custom types.
Imports DataObjectV71 = DRADEVIO.bt.psa.v4.DataObjectV71

Imports MfpUtility = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports MfpLibrary = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library

Namespace GUI.MdiChild.DeviceInfo
''' <summary>
''' A device-info view built on AbstractMfpView; it reads m_DeviceInfo and m_ParameterInfo from the
''' base class and hands all three constructor arguments to the base constructor.
''' </summary>
Public Class MfpCounterInfo
    Inherits AbstractMfpView

    ''' <summary>
    ''' The order here matters: the base constructor first, then InitializeComponent, then myInit.
    ''' myInit styles lstCounter and ToolTip1 and reads the column set from m_ParameterInfo, so it
    ''' must come after both earlier steps.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DataObjectV71.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

    ''' <summary>
    ''' Applies the shared form and list styles, builds the columns from the parameter's column
    ''' definition, then sizes the last column so that all columns together fill the list width.
    ''' </summary>
    Private Sub myInit()
        'コントロール初期化
        Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        Library.CFormUtility.SetListViewStyle(lstCounter, Nothing, Nothing, False)
        ' The width fit below reads Columns.Count and indexes the last column, so this call must
        ' leave at least one column in lstCounter.
        MfpUtility.CDeviceCounterInfo.ResetListColumns(MyBase.m_ParameterInfo.DeviceCounterInfoColumn, Me.lstCounter)

        '-- 最終カラム幅調整
        Dim colsize As Integer = 0
        ' Sums every column except the last, adding a fixed 6 for each one. Example: columns 100,
        ' 120 and 80 wide ahead of the last give 106 + 126 + 86 = 318. With a single column the
        ' loop runs 0 To -1, does nothing, and colsize stays 0, so the last column gets the whole
        ' list width.
        For i = 0 To lstCounter.Columns.Count - 2
            colsize += (lstCounter.Columns(i).Width + 6)
        Next

        ' The last column takes whatever width is left. Example: a list 500 wide with colsize 318
        ' gives newsize 182.
        Dim newsize As Integer = lstCounter.Width - colsize
        ' A list narrower than the other columns would give a zero or negative width. For example,
        ' 300 - 318 = -18 is raised to 20 so the last column stays visible.
        If newsize < 20 Then newsize = 20

        ' Only the last column is resized; the others keep the widths ResetListColumns gave them.
        lstCounter.Columns(lstCounter.Columns.Count - 1).Width = newsize
    End Sub

    ''' <summary>
    ''' Fills the list once when the view loads. Unlike Refrash, it does not clear the items first.
    ''' </summary>
    Private Sub MfpCounterInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updateDisplay()
    End Sub

    ''' <summary>
    ''' Only appends rows to lstCounter and never removes any, so a second call must be preceded by
    ''' a clear, as Refrash does. Each row gets four cells. The group label appears only on the
    ''' first row of its group and the sub label only on the first row of its sub-group; later rows
    ''' pass an empty value, so each heading reads as one block. After those come the detail label
    ''' and the count.
    ''' </summary>
    Private Sub updateDisplay()
        ' Holds the row just added, so the SubItems.Add calls that follow fill that row's columns
        ' from left to right.
        Dim lsi As ListViewItem
        ' All counter lists are read from m_DeviceInfo on each call, so a refresh shows whatever
        ' the device object holds at that moment.
        Dim TotalCounter As DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.TotalCounterInfoList
        Dim BlackCounter As DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.BlackCounterInfoList
        Dim FullColorCounter As DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.FullColorCounterInfoList
        Dim DoubleColorCounter As DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList
        Dim CopyCounter As DataObjectV71.Device.AdminInfo.Counter.CCopyCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.CopyCounterInfoList
        Dim PrintCounter As DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.PrintCounterInfoList
        Dim ScanFaxCounter As DataObjectV71.Device.AdminInfo.Counter.CScanFaxCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.ScanFaxCounterInfoList
        Dim ModeCounter As DataObjectV71.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.ModeCounterInfoList
        Dim BySizeCounter As DataObjectV71.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.BySizeCounterInfoList

        ' On mono devices the full-color and two-color totals and per-paper rows are left out. The
        ' per-function loops also relabel their total and large rows on mono devices.
        Dim IsMonoMachine As Boolean = m_DeviceInfo.IsMonoMachine

        Dim TotalCounterName As String = MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter", "", "")
        Dim TotalCounterSubName As String = MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.Total", "", "")
        ' A plain dash fills the detail column on rows that have no detail breakdown, that is, the
        ' general totals and the paper-sheet totals.
        Dim TotalCounterPrintName As String = "-"

        ' The first total row carries both the group and sub labels. Each following row passes an
        ' empty string for the group column.
        lsi = lstCounter.Items.Add(TotalCounterName)
        lsi.SubItems.Add(TotalCounterSubName)
        lsi.SubItems.Add(TotalCounterPrintName)
        ' The total rows show the GetByType value whatever its sign; the enum-driven loops further
        ' down skip negative counts instead.
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Total).ToString)

        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.DuplexTotal", "", ""))
        lsi.SubItems.Add(TotalCounterPrintName)
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.DuplexTotal).ToString)

        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.Document", "", ""))
        lsi.SubItems.Add(TotalCounterPrintName)
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Document).ToString)

        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.Paper", "", ""))
        lsi.SubItems.Add(TotalCounterPrintName)
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Paper).ToString)

        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PrintPageTotal", "", ""))
        lsi.SubItems.Add(TotalCounterPrintName)
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PrintPageTotal).ToString)

        ' Non-A4 devices get A3, A4 and B4 rows, with the paper-size sub label on the A3 row. A4
        ' devices get a single A4 row that carries the sub label itself. Either way the sub label
        ' sits on the first size row.
        If m_DeviceInfo.IsA4Device = False Then
            lsi = lstCounter.Items.Add("")
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSize", "", ""))
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA3", "", ""))
            lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeA3).ToString)

            lsi = lstCounter.Items.Add("")
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA4", "", ""))
            lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeA4).ToString)

            lsi = lstCounter.Items.Add("")
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSizeB4", "", ""))
            lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeB4).ToString)
        Else
            lsi = lstCounter.Items.Add("")
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSize", "", ""))
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA4", "", ""))
            lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeA4).ToString)
        End If

        ' The B5, Statement, Letter and Legal rows are added for A4 and non-A4 devices alike.
        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSizeB5", "", ""))
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeB5).ToString)

        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSizeStatement", "", ""))
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeStatement).ToString)

        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLetter", "", ""))
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeLetter).ToString)

        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLegal", "", ""))
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeLegal).ToString)

        ' Ledger and Long rows exist only on non-A4 devices, matching the A3/B4 split above.
        If m_DeviceInfo.IsA4Device = False Then
            lsi = lstCounter.Items.Add("")
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLedger", "", ""))
            lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeLedger).ToString)

            lsi = lstCounter.Items.Add("")
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLong", "", ""))
            lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeLong).ToString)
        End If

        ' The Other size row closes the size block on every device.
        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperSizeOther", "", ""))
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperSizeOther).ToString)

        ' The paper-type block puts its own sub label on the Normal row, then adds the User and
        ' Other rows.
        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperType", "", ""))
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperTypeNormal", "", ""))
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperTypeNormal).ToString)

        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperTypeUser", "", ""))
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperTypeUser).ToString)

        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.PaperTypeOther", "", ""))
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.PaperTypeOther).ToString)

        ' The N-in-1 block follows the same pattern: its sub label sits on the 2-in-1 row,
        ' followed by 4-in-1 and other.
        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.Nin1", "", ""))
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.Nin12in1", "", ""))
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Nin12in1).ToString)

        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.Nin14in1", "", ""))
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Nin14in1).ToString)

        lsi = lstCounter.Items.Add("")
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("", "", ""))
        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter.Nin1Other", "", ""))
        lsi.SubItems.Add(TotalCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Nin1Other).ToString)

        ' FunctionName is one group label shared by the copy, print and scan/fax loops. It is
        ' printed on whichever row is added first across all three and cleared there. If every
        ' copy count is negative, no copy row is added and the label moves down to the first print
        ' row, and so on.
        Dim FunctionName As String = MfpLibrary.CResource.GetResource("Message_Counter_Function", "", "")
        ' The sub label is likewise cleared after the first row it lands on. Unlike FunctionName,
        ' it is reloaded before the print and scan/fax loops, so each function shows its own
        ' heading.
        Dim FunctionSubName As String = MfpLibrary.CResource.GetResource("Message_Counter_Function.CopyCounter", "", "")
        ' Rows follow the order GetValues returns, which is by value rather than by name. Adding a
        ' member to this enum adds a row and needs a matching resource key.
        For Each t As DataObjectV71.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType In _
        [Enum].GetValues(GetType(DataObjectV71.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType))
            Dim GetCount As Long = CopyCounter.GetByType(t)
            ' A negative count hides the row; zero and above are shown.
            If GetCount >= 0 Then
                lsi = lstCounter.Items.Add(FunctionName)
                lsi.SubItems.Add(FunctionSubName)
                ' Cleared here so only the first visible row of the section shows the headings.
                FunctionName = ""
                FunctionSubName = ""
                If IsMonoMachine Then
                    ' On mono devices, the (black) total and large-size total use the shared total labels. All other
                    ' members use a key built from the enum member name, so renaming a member also
                    ' changes the resource key it needs.
                    If t = DataObjectV71.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType.BwTotal OrElse _
                        t = DataObjectV71.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType.BwLarge Then
                        If t = DataObjectV71.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType.BwTotal Then
                            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                        Else
                            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                        End If
                    Else
                        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_CopyCounter." & t.ToString, "", ""))
                    End If
                Else
                    lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_CopyCounter." & t.ToString, "", ""))
                End If
                ' The count cell is the Long's plain ToString text, with no digit grouping.
                lsi.SubItems.Add(GetCount.ToString)
            End If
        Next

        ' Gives print its own sub label. FunctionName is not reloaded, so it stays blank here
        ' unless no copy row was shown.
        FunctionSubName = MfpLibrary.CResource.GetResource("Message_Counter_Function.PrintCounter", "", "")
        ' Non-A4 devices use the full print enum with GetByType. A4 devices use the A4 enum with
        ' GetByTypeA4, so the two branches can list different members. Apart from that, both
        ' branches repeat the copy loop's labelling, with keys under the
        ' Message_Counter_PrintCounter prefix.
        If m_DeviceInfo.IsA4Device = False Then
            For Each t As DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType In _
            [Enum].GetValues(GetType(DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType))
                Dim GetCount As Long = PrintCounter.GetByType(t)
                If GetCount >= 0 Then
                    lsi = lstCounter.Items.Add(FunctionName)
                    lsi.SubItems.Add(FunctionSubName)
                    FunctionName = ""
                    FunctionSubName = ""
                    If IsMonoMachine Then
                        If t = DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType.BwTotal OrElse _
                            t = DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType.BwLarge Then
                            If t = DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType.BwTotal Then
                                lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                            Else
                                lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                            End If
                        Else
                            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_PrintCounter." & t.ToString, "", ""))
                        End If
                    Else
                        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_PrintCounter." & t.ToString, "", ""))
                    End If
                    lsi.SubItems.Add(GetCount.ToString)
                End If
            Next
        Else
            For Each t As DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterTypeA4 In _
            [Enum].GetValues(GetType(DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterTypeA4))
                ' The A4 lookup is called with a member of the A4 enum, so its values follow that
                ' enum's order and membership.
                Dim GetCount As Long = PrintCounter.GetByTypeA4(t)
                If GetCount >= 0 Then
                    lsi = lstCounter.Items.Add(FunctionName)
                    lsi.SubItems.Add(FunctionSubName)
                    FunctionName = ""
                    FunctionSubName = ""
                    If IsMonoMachine Then
                        If t = DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterTypeA4.BwTotal OrElse _
                            t = DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterTypeA4.BwLarge Then
                            ' The same mono relabelling as the copy loop, tested against the A4
                            ' enum's own BwTotal and BwLarge members.
                            If t = DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterTypeA4.BwTotal Then
                                lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                            Else
                                lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                            End If
                        Else
                            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_PrintCounter." & t.ToString, "", ""))
                        End If
                    Else
                        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_PrintCounter." & t.ToString, "", ""))
                    End If
                    lsi.SubItems.Add(GetCount.ToString)
                End If
            Next
        End If

        ' Scan/fax gets its own sub label. The shared group label still appears here only if no
        ' copy or print row was shown.
        FunctionSubName = MfpLibrary.CResource.GetResource("Message_Counter_Function.ScanFaxCounter", "", "")
        For Each t As DataObjectV71.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType In _
        [Enum].GetValues(GetType(DataObjectV71.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType))
            Dim GetCount As Long = ScanFaxCounter.GetByType(t)
            If GetCount >= 0 Then
                lsi = lstCounter.Items.Add(FunctionName)
                lsi.SubItems.Add(FunctionSubName)
                FunctionName = ""
                FunctionSubName = ""
                If IsMonoMachine Then
                    ' For scan/fax, the members given the shared total labels on mono devices are
                    ' DocumentReadTotal and DocumentReadLarge, not BwTotal and BwLarge.
                    If t = DataObjectV71.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadTotal OrElse _
                        t = DataObjectV71.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadLarge Then
                        If t = DataObjectV71.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadTotal Then
                            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                        Else
                            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                        End If
                    Else
                        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_ScanFaxCounter." & t.ToString, "", ""))
                    End If
                Else
                    lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_ScanFaxCounter." & t.ToString, "", ""))
                End If
                ' The same count rule applies here as above: only counts of zero or more reach
                ' this line.
                lsi.SubItems.Add(GetCount.ToString)
            End If
        Next

        ' The paper-sheet block starts a new group. FunctionName is reloaded and placed on the
        ' black total row, which is always added whatever the device type.
        FunctionName = MfpLibrary.CResource.GetResource("Message_Counter_PaperSheetCounter", "", "")
        Dim BlackFunctionName As String = MfpLibrary.CResource.GetResource("Message_Counter_PaperSheetCounter.BlackColorCounterTotal", "", "")
        Dim FullColorFunctionName As String = MfpLibrary.CResource.GetResource("Message_Counter_PaperSheetCounter.FullClolrCounterTotal", "", "")
        Dim DoubleColorFunctionName As String = MfpLibrary.CResource.GetResource("Message_Counter_PaperSheetCounter.DoubleColorCounterTotal", "", "")

        lsi = lstCounter.Items.Add(FunctionName)
        lsi.SubItems.Add(BlackFunctionName)
        lsi.SubItems.Add(TotalCounterPrintName)
        ' All three sheet totals read the PrintPageTotal member of their own list, so the black,
        ' full-color and two-color lists share one enum.
        lsi.SubItems.Add(BlackCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType.PrintPageTotal).ToString)
        ' Mono devices show only the black sheet total.
        If IsMonoMachine = False Then
            lsi = lstCounter.Items.Add("")
            lsi.SubItems.Add(FullColorFunctionName)
            lsi.SubItems.Add(TotalCounterPrintName)
            lsi.SubItems.Add(FullColorCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType.PrintPageTotal).ToString)
            lsi = lstCounter.Items.Add("")
            lsi.SubItems.Add(DoubleColorFunctionName)
            lsi.SubItems.Add(TotalCounterPrintName)
            lsi.SubItems.Add(DoubleColorCounter.GetByType(DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType.PrintPageTotal).ToString)
        End If

        ' For the per-paper black rows, the sub label goes on the first row shown and is then
        ' cleared. If no paper type has a non-negative count, the label never appears.
        Dim FunctionSubNamePaper As String = MfpLibrary.CResource.GetResource("Message_Counter_PaperSheetCounter.BlackColorPaper", "", "")
        If m_DeviceInfo.IsA4Device = False Then
            For Each p As DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType In _
            [Enum].GetValues(GetType(DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType))
                ' The enum member whose value is zero is left out of every per-paper loop.
                If p <> 0 Then
                    Dim GetCount As Long = BlackCounter.GetByType(p)
                    If GetCount >= 0 Then
                        lsi = lstCounter.Items.Add("")
                        lsi.SubItems.Add(FunctionSubNamePaper)
                        FunctionSubNamePaper = ""
                        ' The detail key is built from the member name under the
                        ' Message_Counter_BlackColorCounter prefix, so renaming a member changes
                        ' which resource is fetched.
                        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_BlackColorCounter." & p.ToString, "", ""))
                        lsi.SubItems.Add(GetCount.ToString)
                    End If
                End If
            Next
        Else
            ' A4 devices list the A4 paper enum through GetByTypeA4. The row rules match the
            ' non-A4 loop above.
            For Each p As DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4 In _
            [Enum].GetValues(GetType(DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4))
                If p <> 0 Then
                    Dim GetCount As Long = BlackCounter.GetByTypeA4(p)
                    If GetCount >= 0 Then
                        lsi = lstCounter.Items.Add("")
                        lsi.SubItems.Add(FunctionSubNamePaper)
                        FunctionSubNamePaper = ""
                        lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_BlackColorCounter." & p.ToString, "", ""))
                        lsi.SubItems.Add(GetCount.ToString)
                    End If
                End If
            Next
        End If

        ' The full-color and two-color per-paper blocks run only on non-mono devices. Each reloads
        ' FunctionSubNamePaper before its loops, so its own heading shows once.
        If IsMonoMachine = False Then
            FunctionSubNamePaper = MfpLibrary.CResource.GetResource("Message_Counter_PaperSheetCounter.FullColorPaper", "", "")
            If m_DeviceInfo.IsA4Device = False Then
                For Each p As DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType In _
                [Enum].GetValues(GetType(DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType))
                    If p <> 0 Then
                        Dim GetCount As Long = FullColorCounter.GetByType(p)
                        If GetCount >= 0 Then
                            lsi = lstCounter.Items.Add("")
                            lsi.SubItems.Add(FunctionSubNamePaper)
                            FunctionSubNamePaper = ""
                            ' Full-color detail keys use the Message_Counter_FullColorCounter
                            ' prefix plus the member name.
                            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_FullColorCounter." & p.ToString, "", ""))
                            lsi.SubItems.Add(GetCount.ToString)
                        End If
                    End If
                Next
            Else
                For Each p As DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4 In _
                [Enum].GetValues(GetType(DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4))
                    If p <> 0 Then
                        Dim GetCount As Long = FullColorCounter.GetByTypeA4(p)
                        If GetCount >= 0 Then
                            lsi = lstCounter.Items.Add("")
                            lsi.SubItems.Add(FunctionSubNamePaper)
                            FunctionSubNamePaper = ""
                            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_FullColorCounter." & p.ToString, "", ""))
                            lsi.SubItems.Add(GetCount.ToString)
                        End If
                    End If
                Next
            End If

            ' Two-color rows follow the same A4 split and the same zero-member and negative-count
            ' skips as the full-color block.
            FunctionSubNamePaper = MfpLibrary.CResource.GetResource("Message_Counter_PaperSheetCounter.DoubleColorPaper", "", "")
            If m_DeviceInfo.IsA4Device = False Then
                For Each p As DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType In _
                [Enum].GetValues(GetType(DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetType))
                    If p <> 0 Then
                        Dim GetCount As Long = DoubleColorCounter.GetByType(p)
                        If GetCount >= 0 Then
                            lsi = lstCounter.Items.Add("")
                            lsi.SubItems.Add(FunctionSubNamePaper)
                            FunctionSubNamePaper = ""
                            ' Two-color detail keys use the Message_Counter_DoubleColorCounter
                            ' prefix plus the member name.
                            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_DoubleColorCounter." & p.ToString, "", ""))
                            lsi.SubItems.Add(GetCount.ToString)
                        End If
                    End If
                Next
            Else
                For Each p As DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4 In _
                [Enum].GetValues(GetType(DataObjectV71.Device.AdminInfo.Counter.CPaperSheetInfoList.EPaperSheetTypeA4))
                    If p <> 0 Then
                        Dim GetCount As Long = DoubleColorCounter.GetByTypeA4(p)
                        If GetCount >= 0 Then
                            lsi = lstCounter.Items.Add("")
                            lsi.SubItems.Add(FunctionSubNamePaper)
                            FunctionSubNamePaper = ""
                            lsi.SubItems.Add(MfpLibrary.CResource.GetResource("Message_Counter_DoubleColorCounter." & p.ToString, "", ""))
                            lsi.SubItems.Add(GetCount.ToString)
                        End If
                    End If
                Next
            End If

        End If

        ' By-size rows come from a list rather than an enum and appear in list order. The group
        ' label lands on the first row actually shown, not necessarily on entry 0.
        Dim BySizeFunctionName As String = MfpLibrary.CResource.GetResource("Message_Counter_BySizeCounter", "", "")
        For i As Integer = 0 To BySizeCounter.Count - 1
            Dim SizeCode As DataObjectV71.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo = BySizeCounter(i)
            ' The size label key is the entry's SizeCode text appended to Message_Counter_BySize.
            ' Example: a size code X gives the key Message_Counter_BySize.X.
            Dim SizeName As String = MfpLibrary.CResource.GetResource("Message_Counter_BySize." & SizeCode.SizeCode, "", "")
            ' SetPaperType may return a tray name taken from the device rather than a resource
            ' string.
            Dim PaperTypeName As String = SetPaperType(SizeCode.PaperType)
            ' A row is shown only when both labels are non-Nothing and neither contains the plugin
            ' namespace text. Otherwise the entry is dropped without a row, and the group label
            ' waits for the next entry that passes.
            If PaperTypeName IsNot Nothing AndAlso SizeName IsNot Nothing Then
                If PaperTypeName.IndexOf("DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin") < 0 AndAlso SizeName.IndexOf("DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin") < 0 Then
                    lsi = lstCounter.Items.Add(BySizeFunctionName)
                    BySizeFunctionName = ""
                    lsi.SubItems.Add(SizeName)
                    lsi.SubItems.Add(PaperTypeName)
                    ' The Count value goes into the cell as is; this loop makes no negative check,
                    ' unlike the enum-driven loops.
                    lsi.SubItems.Add(SizeCode.Count)
                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' Public redraw entry point. It clears every row first because updateDisplay only appends.
    ''' Items.Clear leaves the columns, so the widths set by myInit are kept.
    ''' </summary>
    Public Sub Refrash()
        lstCounter.Items.Clear()
        updateDisplay()
    End Sub

    ''' <summary>
    ''' Maps CustomPaper1 through CustomPaper20 onto trays by position: CustomPaperN reads
    ''' TrayList.Item(N - 1). If the list is too short or that tray's name is empty, the matching
    ''' CustomPaperN resource is returned instead. Any other value is looked up under the
    ''' Message_Counter_PaperType. prefix with the value appended.
    ''' </summary>
    Private Function SetPaperType(ByVal sPaperType As String) As String
        Const _PaperType1 As String = "CustomPaper1"
        Const _PaperType2 As String = "CustomPaper2"
        Const _PaperType3 As String = "CustomPaper3"
        Const _PaperType4 As String = "CustomPaper4"
        Const _PaperType5 As String = "CustomPaper5"
        Const _PaperType6 As String = "CustomPaper6"
        Const _PaperType7 As String = "CustomPaper7"
        Const _PaperType8 As String = "CustomPaper8"
        Const _PaperType9 As String = "CustomPaper9"
        Const _PaperType10 As String = "CustomPaper10"
        Const _PaperType11 As String = "CustomPaper11"
        Const _PaperType12 As String = "CustomPaper12"
        Const _PaperType13 As String = "CustomPaper13"
        Const _PaperType14 As String = "CustomPaper14"
        Const _PaperType15 As String = "CustomPaper15"
        Const _PaperType16 As String = "CustomPaper16"
        Const _PaperType17 As String = "CustomPaper17"
        Const _PaperType18 As String = "CustomPaper18"
        Const _PaperType19 As String = "CustomPaper19"
        Const _PaperType20 As String = "CustomPaper20"

        Select Case sPaperType

            Case _PaperType1
                ' Count <= 0 catches an empty list, and OrElse stops before Item(0) is read, so
                ' the index is never read past the end. Example: with two trays, CustomPaper3
                ' tests Count <= 2, which is true, and falls back to the resource.
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 0 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(0).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper1", "", "")
                End If
                ' A non-empty tray name is returned as is, not through the resource table.
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(0).Name
            Case _PaperType2
                ' Same pattern one slot higher: Count <= 1 guards Item(1). Each following case
                ' raises both numbers by one.
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 1 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(1).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper2", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(1).Name
            Case _PaperType3
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 2 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(2).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper3", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(2).Name
            Case _PaperType4
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 3 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(3).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper4", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(3).Name
            Case _PaperType5
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 4 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(4).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper5", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(4).Name
            Case _PaperType6
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 5 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(5).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper6", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(5).Name
            Case _PaperType7
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 6 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(6).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper7", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(6).Name
            Case _PaperType8
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 7 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(7).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper8", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(7).Name
            Case _PaperType9
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 8 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(8).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper9", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(8).Name
            ' CustomPaper10 reads index 9. With ten or more trays and a named tenth tray, that
            ' name is shown.
            Case _PaperType10
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 9 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(9).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper10", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(9).Name
            Case _PaperType11
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 10 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(10).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper11", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(10).Name
            Case _PaperType12
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 11 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(11).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper12", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(11).Name
            Case _PaperType13
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 12 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(12).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper13", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(12).Name
            Case _PaperType14
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 13 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(13).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper14", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(13).Name
            Case _PaperType15
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 14 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(14).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper15", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(14).Name
            Case _PaperType16
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 15 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(15).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper16", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(15).Name
            Case _PaperType17
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 16 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(16).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper17", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(16).Name
            Case _PaperType18
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 17 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(17).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper18", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(17).Name
            Case _PaperType19
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 18 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(18).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper19", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(18).Name
            ' CustomPaper20 is the last mapped slot, so trays past index 19 are never read here.
            Case _PaperType20
                If m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Count <= 19 OrElse m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(19).Name = "" Then
                    Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType_CustomPaper20", "", "")
                End If
                Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Item(19).Name
            Case Else
                ' Example: a paper type of X gives the key Message_Counter_PaperType.X.
                Return MfpLibrary.CResource.GetResource("Message_Counter_PaperType." & sPaperType, "", "")
        End Select
    End Function

End Class
End Namespace
