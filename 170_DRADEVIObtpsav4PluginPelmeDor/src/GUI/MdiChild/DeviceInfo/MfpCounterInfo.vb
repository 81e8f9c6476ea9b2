' Shows a device's counters in a four-column list view, read from the counter data of the device
' object. The constructor builds the designer controls and then sizes the columns so that the last
' one fills the remaining width. The Load handler and Refrash both fill the list through
' updateDisplay, and Refrash clears it first. updateDisplay adds the fixed total counters, then
' the copy, print and scan/fax counters, the black, full-colour and two-colour sheet counters, and
' the by-size counters, looking up each label through CResource. Whether the device is monochrome
' decides which colour rows appear and which labels some totals use, and SetPaperType turns a
' paper type code into display text.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo.Counter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo.Counter.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility

Namespace GUI.MdiChild.DeviceInfo
''' <summary>
''' Read-only counter page built on AbstractMfpView; it holds no state of its own beyond the
''' designer controls, and each fill reads the current counter lists from m_DeviceInfo.
''' </summary>
Public Class MfpCounterInfo
    Inherits AbstractMfpView

    '*****************************************************************************
    'クラス名       :MfpCounterInfo
    '機能           :コンストラクタ
    '備考           :
    '
    '更新履歴       :2010.09.15 初版作成
    '*****************************************************************************
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' The base constructor runs first, so the inherited members that myInit and updateDisplay
        ' read, such as m_ParameterInfo and m_DeviceInfo, are used only after it has run.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        '
        'この呼び出しは、Windows フォーム デザイナで必要です。
        '
        InitializeComponent()

        ' myInit must follow InitializeComponent because it styles lstCounter and ToolTip1 and
        ' measures their column widths, and those controls exist only once the designer code has
        ' run.
        myInit()

    End Sub

    ''' <summary>
    ''' Applies the shared styling, rebuilds the columns from the parameter settings, then stretches
    ''' the last column. ResetListColumns must leave at least one column, because the last column is
    ''' indexed as Count - 1.
    ''' </summary>
    Private Sub myInit()
        'コントロール初期化
        CFormUtility.SetControlStyle(Me, ToolTip1)
        ' Styles lstCounter through the shared helper, passing Nothing for two arguments and False
        ' for the last one.
        CFormUtility.SetListViewStyle(lstCounter, Nothing, Nothing, False)
        ' The column set comes from m_ParameterInfo.DeviceCounterInfoColumn, so the widths summed
        ' below are the ones this call produces, not the designer's.
        Utility.CDeviceCounterInfo.ResetListColumns(m_ParameterInfo.DeviceCounterInfoColumn, lstCounter)


        'リストの1番最後に幅を設定
        Dim fixedWidth As Integer = 0
        ' The sum covers every column but the last, adding 6 to each width. With columns of 100,
        ' 120 and 80 before the last: (100+6)+(120+6)+(80+6) = 318.
        Dim idx As Integer
        ' Runs from 0 to Count - 2, which leaves out the last column. With a single column the
        ' loop does not run and fixedWidth stays 0.
        For idx = 0 To lstCounter.Columns.Count - 2
            fixedWidth += lstCounter.Columns(idx).Width + 6
        Next

        ' The last column takes whatever width is left. For a list 500 wide with fixedWidth 318,
        ' it gets 182.
        Dim autowidth As Integer = lstCounter.Width - fixedWidth
        ' A 20 floor keeps the last column visible when the other columns already fill the list. A
        ' list 300 wide with fixedWidth 318 gives -18, which is raised to 20.
        If autowidth < 20 Then autowidth = 20
        ' The width is set once at construction; resizing the control later does not recompute it
        ' here.
        lstCounter.Columns(lstCounter.Columns.Count - 1).Width = autowidth

    End Sub

    ''' <summary>
    ''' Fills the list the first time the control loads. A later refresh goes through Refrash, which
    ''' clears the list before filling it again.
    ''' </summary>
    Private Sub MfpCounterInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Adds rows without clearing first, so it relies on the list being empty at load.
        updateDisplay()
    End Sub

    '*****************************************************************************
    '関数名         :updateDisplay
    '機能           :初期表示
    '備考           :
    '
    '更新履歴       :2010.09.15 初版作成
    '               :2012.06.11 KCCSTD対策
    '*****************************************************************************
    Private Sub updateDisplay()
        ' These locals hold the sub-lists of the device's counter data, so each section below
        ' reads its own list. They are all filled in the With block before any row is added.
        Dim bIsMonoChrome As Boolean
        Dim MonoNormalCounter As CBySizeCounterInfoList
        Dim nullValue As CCopyCounterInfoList
        Dim BlackCount As CPaperSheetInfoList
        Dim FullColorCounter As CPaperSheetInfoList
        Dim DoubleCount As CPaperSheetInfoList
        Dim ModeCounter As CModeCounterInfoList
        Dim nullValue1 As CPrintCounterInfoList
        Dim nullValue2 As CScanFaxCounterInfoList

        ' The total counters come from the same CounterInfo object as the lists read in the With
        ' block.
        Dim TotalInfo As CTotalCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.TotalCounterInfoList


        ' Each sub-list is read once here. The rows below use these references and do not go back
        ' to m_DeviceInfo, except for the monochrome flag and the tray names read in SetPaperType.
        With m_DeviceInfo.AdminDeviceInfo.CounterInfo
            BlackCount = .PaperSheetInfo.BlackCounterInfoList
            FullColorCounter = .PaperSheetInfo.FullColorCounterInfoList
            DoubleCount = .PaperSheetInfo.DoubleColorCounterInfoList
            nullValue = .CopyCounterInfoList
            nullValue1 = .PrintCounterInfoList
            nullValue2 = .ScanFaxCounterInfoList
            ModeCounter = .DetailCounterInfo.ModeCounterInfoList
            MonoNormalCounter = .DetailCounterInfo.BySizeCounterInfoList
        End With

        ' This decides whether the full-colour and two-colour rows are shown, and which labels the
        ' total and large-size total rows use.
        bIsMonoChrome = m_DeviceInfo.IsMonoMachine

        ' Total1 labels only the first row; every later row in the total section passes an empty
        ' first column, so the section name appears once.
        Dim Total1 As String = CResource.GetResource("Message_Counter_TotalCounter", "", "")
        Dim TotalTotal As String = CResource.GetResource("Message_Counter_TotalCounter.Total", "", "")
        ' "-" fills the third column of rows that have no size or type detail, keeping the value
        ' in the fourth column for every row.
        Dim EmptyString As String = "-"

        ' Each row fills four cells in order: Items.Add sets the first column and three
        ' SubItems.Add calls fill the next three. Changing the order or count of these calls
        ' shifts values into the wrong columns.
        Dim item As ListViewItem

        'トータルカウンタ
        item = lstCounter.Items.Add(Total1)
        item.SubItems.Add(TotalTotal)
        item.SubItems.Add(EmptyString)
        ' The total rows write GetByType's result whatever its sign, unlike the function and sheet
        ' loops below, which hide any row whose value is negative.
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.Total).ToString)

        ' An empty first column makes this row sit under the total-counter label of the first row.
        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.DuplexTotal", "", ""))
        item.SubItems.Add(EmptyString)
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.DuplexTotal).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Document", "", ""))
        item.SubItems.Add(EmptyString)
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.Document).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Paper", "", ""))
        item.SubItems.Add(EmptyString)
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.Paper).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PrintPageTotal", "", ""))
        item.SubItems.Add(EmptyString)
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PrintPageTotal).ToString)

        item = lstCounter.Items.Add("")
        ' The paper-size sub-group label appears only on this first size row. The following size
        ' rows pass an empty key for the second column, so the sizes read as one group.
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSize", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA3", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeA3).ToString)

        item = lstCounter.Items.Add("")
        ' Empty-key lookup for the second column keeps this row under the paper-size label above.
        ' The same pattern repeats for each size and paper type row that follows.
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeA4", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeA4).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeB4", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeB4).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeB5", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeB5).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeStatement", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeStatement).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLetter", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeLetter).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLegal", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeLegal).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLedger", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeLedger).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeLong", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeLong).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperSizeOther", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperSizeOther).ToString)


        item = lstCounter.Items.Add("")
        ' Starts the paper-type sub-group, laid out like the size rows: the label is on the first
        ' row, and later rows use an empty-key lookup.
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperType", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeNormal", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperTypeNormal).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeNotDuplex", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperTypeNotDuplex).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeUser", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperTypeUser).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.PaperTypeOther", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.PaperTypeOther).ToString)

        item = lstCounter.Items.Add("")
        ' Starts the N-in-1 sub-group, laid out the same way, with three rows ending in Nin1Other.
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin1", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin12in1", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.Nin12in1).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin14in1", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.Nin14in1).ToString)

        item = lstCounter.Items.Add("")
        item.SubItems.Add(CResource.GetResource("", "", ""))
        item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Nin1Other", "", ""))
        item.SubItems.Add(TotalInfo.GetByType(CTotalCounterInfoList.ETotalCounterType2.Nin1Other).ToString)


        '機能カウンタ
        Dim strTotalFunction As String = CResource.GetResource("Message_Counter_Function", "", "")
        ' strTotalFunction is shared by the copy, print and scan/fax loops and cleared after first
        ' use. The function header therefore appears only on the first row shown across all three.
        ' If every copy value is negative, it lands on the first print row.
        Dim strTotalCopy As String = CResource.GetResource("Message_Counter_Function.CopyCounter", "", "")

        ' Enum.GetValues returns members sorted by value, so the rows follow the numeric order of
        ' ETotalCopyCounterType, not the order the members are declared in.
        For Each typevalue As CCopyCounterInfoList.ETotalCopyCounterType In System.Enum.GetValues(GetType(CCopyCounterInfoList.ETotalCopyCounterType))
            ' A negative value hides the row completely: no header is used up and no label is
            ' looked up. The section header moves on to the next row that is shown.
            Dim value As Long = nullValue.GetByType(typevalue)
            If (value >= 0) Then
                ' The first row shown takes the pending function and copy headers, and both are
                ' then blanked so that later rows leave those columns empty.
                item = lstCounter.Items.Add(strTotalFunction)
                item.SubItems.Add(strTotalCopy)
                strTotalFunction = ""
                strTotalCopy = ""
                ' On monochrome machines, the total and large-size total use the shared keys
                ' Message_Counter_TotalCounter_Total and _TotalLarge. Every other case builds the
                ' key from the enum member name, so BwTotal on a colour machine looks up
                ' "Message_Counter_CopyCounter.BwTotal". Renaming an enum member changes the
                ' resource key it needs.
                If bIsMonoChrome Then
                    ' Only BwTotal and BwLarge get the shared total labels on monochrome machines;
                    ' every other member still uses its name-based key.
                    If typevalue = CCopyCounterInfoList.ETotalCopyCounterType.BwTotal OrElse _
                       typevalue = CCopyCounterInfoList.ETotalCopyCounterType.BwLarge Then
                        If typevalue = CCopyCounterInfoList.ETotalCopyCounterType.BwTotal Then
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                        Else
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                        End If
                    Else
                        item.SubItems.Add(CResource.GetResource("Message_Counter_CopyCounter." & typevalue.ToString(), "", ""))
                    End If
                Else
                    item.SubItems.Add(CResource.GetResource("Message_Counter_CopyCounter." & typevalue.ToString(), "", ""))
                End If
                ' The value column gets the raw Long as text, with no formatting.
                item.SubItems.Add(value.ToString)
            End If
        Next

        Dim StrTotalPrint As String = CResource.GetResource("Message_Counter_Function.PrintCounter", "", "")

        ' Mirrors the copy loop. strTotalFunction may already be empty here, so only StrTotalPrint
        ' marks the start of the print rows.
        For Each typevalue As CPrintCounterInfoList.ETotalPrintCounterType In System.Enum.GetValues(GetType(CPrintCounterInfoList.ETotalPrintCounterType))
            Dim value As Long = nullValue1.GetByType(typevalue)
            If (value >= 0) Then
                item = lstCounter.Items.Add(strTotalFunction)
                item.SubItems.Add(StrTotalPrint)
                strTotalFunction = ""
                ' Clears the print header once its first row is shown, so later print rows leave
                ' the second column empty.
                StrTotalPrint = ""
                If bIsMonoChrome Then
                    If typevalue = CPrintCounterInfoList.ETotalPrintCounterType.BwTotal OrElse _
                       typevalue = CPrintCounterInfoList.ETotalPrintCounterType.BwLarge Then
                        If typevalue = CPrintCounterInfoList.ETotalPrintCounterType.BwTotal Then
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                        Else
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                        End If
                    Else
                        item.SubItems.Add(CResource.GetResource("Message_Counter_PrintCounter." & typevalue.ToString(), "", ""))
                    End If
                Else
                    item.SubItems.Add(CResource.GetResource("Message_Counter_PrintCounter." & typevalue.ToString(), "", ""))
                End If
                item.SubItems.Add(value.ToString)
            End If
        Next

        Dim strTotalScanFax As String = CResource.GetResource("Message_Counter_Function.ScanFaxCounter", "", "")

        ' Same pattern as the copy and print loops. Here the monochrome special case applies to
        ' DocumentReadTotal and DocumentReadLarge rather than BwTotal and BwLarge.
        For Each typevalue As CScanFaxCounterInfoList.ETotalScanFaxCounterType In System.Enum.GetValues(GetType(CScanFaxCounterInfoList.ETotalScanFaxCounterType))
            Dim value As Long = nullValue2.GetByType(typevalue)
            If (value >= 0) Then
                item = lstCounter.Items.Add(strTotalFunction)
                item.SubItems.Add(strTotalScanFax)
                strTotalFunction = ""
                strTotalScanFax = ""
                If bIsMonoChrome Then
                    ' On monochrome devices these two members share the generic total labels;
                    ' other scan/fax members build keys from "Message_Counter_ScanFaxCounter."
                    ' followed by the member name.
                    If typevalue = CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadTotal OrElse _
                       typevalue = CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadLarge Then
                        If typevalue = CScanFaxCounterInfoList.ETotalScanFaxCounterType.DocumentReadTotal Then
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_Total", "", ""))
                        Else
                            item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter_TotalLarge", "", ""))
                        End If
                    Else
                        item.SubItems.Add(CResource.GetResource("Message_Counter_ScanFaxCounter." & typevalue.ToString(), "", ""))
                    End If
                Else
                    item.SubItems.Add(CResource.GetResource("Message_Counter_ScanFaxCounter." & typevalue.ToString(), "", ""))
                End If
                item.SubItems.Add(value.ToString)
            End If
        Next

        ' The sheet-counter section opens with a total row for each colour. Only the black total
        ' is added on monochrome devices.
        Dim strPaperSheet As String = CResource.GetResource("Message_Counter_PaperSheetCounter", "", "")
        '黒色カウンタ合計
        Dim blackPaper1 As String = CResource.GetResource("Message_Counter_PaperSheetCounter.BlackColorCounterTotal", "", "")
        'フルカラー機トータル枚数
        Dim treePaper1 As String = CResource.GetResource("Message_Counter_PaperSheetCounter.FullClolrCounterTotal", "", "")
        '２色カウンタ合計
        Dim fourPaper1 As String = CResource.GetResource("Message_Counter_PaperSheetCounter.DoubleColorCounterTotal", "", "")
        Dim SymbolStr As String = "-"
        item = lstCounter.Items.Add(strPaperSheet)
        item.SubItems.Add(blackPaper1)
        item.SubItems.Add(SymbolStr)
        ' The black total row is always added, and its value is shown even when negative. Only the
        ' detail loop below filters out negative values.
        item.SubItems.Add(BlackCount.GetByType(CPaperSheetInfoList.EPaperSheetType.PrintPageTotal).ToString)
        ' The full-colour and two-colour total rows appear only on colour devices, which matches
        ' the two detail loops below, guarded by the same flag.
        If bIsMonoChrome = False Then
            item = lstCounter.Items.Add("")
            item.SubItems.Add(treePaper1)
            item.SubItems.Add(SymbolStr)
            item.SubItems.Add(FullColorCounter.GetByType(CPaperSheetInfoList.EPaperSheetType.PrintPageTotal).ToString)
            item = lstCounter.Items.Add("")
            item.SubItems.Add(fourPaper1)
            item.SubItems.Add(SymbolStr)
            item.SubItems.Add(DoubleCount.GetByType(CPaperSheetInfoList.EPaperSheetType.PrintPageTotal).ToString)
        End If


        '黒色カウンタ
        Dim blackPaper2 As String = CResource.GetResource("Message_Counter_PaperSheetCounter.BlackColorPaper", "", "")
        ' Converts the sorted enum values to a typed array so they can be indexed, which lets the
        ' loop start at the second entry.
        Dim blackTypes As CPaperSheetInfoList.EPaperSheetType() = CType(System.Enum.GetValues(GetType(CPaperSheetInfoList.EPaperSheetType)), CPaperSheetInfoList.EPaperSheetType())
        ' Starting at 1 skips the first member in value order; the black total row above shows the
        ' PrintPageTotal value. If the enum has one member, the loop runs zero times.
        For idx As Integer = 1 To blackTypes.Length - 1
            Dim typevalue As CPaperSheetInfoList.EPaperSheetType = blackTypes(idx)
            ' Reads the detail value for this sheet type; negative values are dropped by the check
            ' below.
            Dim value As Long = BlackCount.GetByType(typevalue)
            If (value >= 0) Then
                item = lstCounter.Items.Add("")
                item.SubItems.Add(blackPaper2)
                ' The black-paper sub-group label appears on the first row shown only. Rows in
                ' this loop leave the first column empty, because the sheet section label was used
                ' on the total row above.
                blackPaper2 = ""
                ' The detail label key is "Message_Counter_BlackColorCounter." followed by the
                ' member name, so renaming a member of EPaperSheetType needs a matching resource
                ' entry.
                item.SubItems.Add(CResource.GetResource("Message_Counter_BlackColorCounter." & typevalue.ToString, "", ""))
                item.SubItems.Add(value.ToString)
            End If
        Next

        ' Colour-only block. It walks the same sheet types as the black loop but reads
        ' FullColorCounter and uses the FullColorCounter resource prefix.
        If bIsMonoChrome = False Then
            'フルカラーカウンタ
            Dim treePaper2 As String = CResource.GetResource("Message_Counter_PaperSheetCounter.FullColorPaper", "", "")
            ' Fetched again with the same call as blackTypes, giving the same ordered set of sheet
            ' types.
            Dim fullColorTypes As CPaperSheetInfoList.EPaperSheetType() = CType(System.Enum.GetValues(GetType(CPaperSheetInfoList.EPaperSheetType)), CPaperSheetInfoList.EPaperSheetType())
            ' Also skips index 0, matching the black loop, so the three colour groups list the
            ' same types.
            For idx As Integer = 1 To fullColorTypes.Length - 1
                Dim typevalue As CPaperSheetInfoList.EPaperSheetType = fullColorTypes(idx)
                Dim value As Long = FullColorCounter.GetByType(typevalue)
                If (value >= 0) Then
                    item = lstCounter.Items.Add("")
                    item.SubItems.Add(treePaper2)
                    treePaper2 = ""
                    item.SubItems.Add(CResource.GetResource("Message_Counter_FullColorCounter." & typevalue.ToString, "", ""))
                    item.SubItems.Add(value.ToString)
                End If
            Next
        End If

        ' Colour-only block for the two-colour counters, laid out like the full-colour block: the
        ' sub-group label is on the first row shown, and the labels use the DoubleColorCounter
        ' prefix.
        If bIsMonoChrome = False Then
            '２色カウンタ
            Dim fourPaper2 As String = CResource.GetResource("Message_Counter_PaperSheetCounter.DoubleColorPaper", "", "")
            Dim doubleTypes As CPaperSheetInfoList.EPaperSheetType() = CType(System.Enum.GetValues(GetType(CPaperSheetInfoList.EPaperSheetType)), CPaperSheetInfoList.EPaperSheetType())
            ' Same start index as the other sheet loops, so the first type in value order is left
            ' out here too.
            For idx As Integer = 1 To doubleTypes.Length - 1
                Dim typevalue As CPaperSheetInfoList.EPaperSheetType = doubleTypes(idx)
                Dim value As Long = DoubleCount.GetByType(typevalue)
                If (value >= 0) Then
                    item = lstCounter.Items.Add("")
                    item.SubItems.Add(fourPaper2)
                    fourPaper2 = ""
                    item.SubItems.Add(CResource.GetResource("Message_Counter_DoubleColorCounter." & typevalue.ToString, "", ""))
                    item.SubItems.Add(value.ToString)
                End If
            Next
        End If

        ' By-size rows are taken in list order from BySizeCounterInfoList. The section label goes
        ' on the first row that passes the filter and is then cleared.
        Dim BySizeCounter As String = CResource.GetResource("Message_Counter_BySizeCounter", "", "")
        For i As Integer = 0 To MonoNormalCounter.Count - 1
            Dim ModeInfo As CBySizeCounterInfo = MonoNormalCounter(i)
            ' The size label key is "Message_Counter_BySize." followed by the SizeCode. A code of
            ' A4, for example, looks up "Message_Counter_BySize.A4".
            Dim SheetSize As String = CResource.GetResource("Message_Counter_BySize." & ModeInfo.SizeCode, "", "")
            ' Custom paper codes resolve to tray names from the device settings, and other codes
            ' resolve to resource text. Either result then goes through the filter below.
            Dim PaperType As String = SetPaperType(ModeInfo.PaperType)
            ' A row is added only when both texts are non-Nothing and neither contains the
            ' namespace string. Otherwise the row is skipped, and the section label stays pending
            ' for the next entry.
            If (SheetSize IsNot Nothing AndAlso PaperType IsNot Nothing _
                AndAlso PaperType.IndexOf("DRADEVIO.bt.psa.v4.Plugin.PelmeDor") < 0 _
                AndAlso SheetSize.IndexOf("DRADEVIO.bt.psa.v4.Plugin.PelmeDor") < 0) Then
                item = lstCounter.Items.Add(BySizeCounter)
                BySizeCounter = ""
                item.SubItems.Add(SheetSize)
                item.SubItems.Add(PaperType)
                ' Unlike the function and sheet rows, there is no sign check here: every entry
                ' that passes the text filter is shown with its Count.
                item.SubItems.Add(ModeInfo.Count)
            End If
        Next


    End Sub

    '*****************************************************************************
    '関数名         :refrash()
    '機能           :最新表示
    '備考           :
    '
    '更新履歴       :2010.09.15 初版作成
    '*****************************************************************************
    Public Sub Refrash()
        ' Clearing first matters because updateDisplay only appends. Without it, every refresh
        ' would add another full copy of all rows.
        lstCounter.Items.Clear()
        ' Rebuilds every section from the counter lists now held by m_DeviceInfo, so new values
        ' show up only if that object was updated beforehand.
        updateDisplay()
    End Sub

    '*****************************************************************************
    '関数名         :SetPaperType()
    '機能           :給紙種類の返還
    '備考           :
    '
    '更新履歴       :2010.12.13 初版作成
    '*****************************************************************************
    Private Function SetPaperType(ByVal sPaperType As String) As String
        ' CustomPaperN, for N from 1 to 20, returns the name of tray N-1, or the default
        ' CustomPaperN label when that name is empty. For example,
        ' "CustomPaper3" returns TrayList(2).Name, so TrayList must hold at least N entries for
        ' any CustomPaperN that occurs. Any other value is looked up as
        ' "Message_Counter_PaperType." followed by the value.
        Select Case sPaperType
            ' Each custom case reads the tray name through the full property path twice, once to
            ' test it and once to return it.
            Case "CustomPaper1"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(0).Name) Then
                    ' A tray name is returned as stored, not looked up as a resource key, so it
                    ' can contain any text the device reports.
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(0).Name
                Else
                    ' The default label key uses an underscore before CustomPaperN, while the Case
                    ' Else key uses a dot before the code.
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper1", "", "")
                End If
            Case "CustomPaper2"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(1).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(1).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper2", "", "")
                End If
            Case "CustomPaper3"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(2).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(2).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper3", "", "")
                End If
            Case "CustomPaper4"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(3).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(3).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper4", "", "")
                End If
            Case "CustomPaper5"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(4).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(4).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper5", "", "")
                End If
            Case "CustomPaper6"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(5).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(5).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper6", "", "")
                End If
            Case "CustomPaper7"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(6).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(6).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper7", "", "")
                End If
            Case "CustomPaper8"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(7).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(7).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper8", "", "")
                End If
            Case "CustomPaper9"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(8).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(8).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper9", "", "")
                End If
            Case "CustomPaper10"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(9).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(9).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper10", "", "")
                End If
            Case "CustomPaper11"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(10).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(10).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper11", "", "")
                End If
            Case "CustomPaper12"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(11).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(11).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper12", "", "")
                End If
            Case "CustomPaper13"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(12).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(12).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper13", "", "")
                End If
            Case "CustomPaper14"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(13).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(13).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper14", "", "")
                End If
            Case "CustomPaper15"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(14).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(14).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper15", "", "")
                End If
            Case "CustomPaper16"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(15).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(15).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper16", "", "")
                End If
            Case "CustomPaper17"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(16).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(16).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper17", "", "")
                End If
            Case "CustomPaper18"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(17).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(17).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper18", "", "")
                End If
            Case "CustomPaper19"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(18).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(18).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper19", "", "")
                End If
            Case "CustomPaper20"
                If Not String.IsNullOrEmpty(m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(19).Name) Then
                    Return m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(19).Name
                Else
                    Return CResource.GetResource("Message_Counter_PaperType_CustomPaper20", "", "")
                End If
            ' Codes outside the twenty custom cases, including any CustomPaper number above 20, go
            ' through the general resource lookup.
            Case Else
                ' This text is checked by the by-size filter in updateDisplay, so a result that is
                ' Nothing or contains the namespace string causes that by-size row to be skipped.
                Return CResource.GetResource("Message_Counter_PaperType." & sPaperType, "", "")
        End Select
    End Function

End Class
End Namespace
