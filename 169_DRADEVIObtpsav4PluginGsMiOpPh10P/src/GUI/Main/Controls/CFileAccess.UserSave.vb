' Exports user authentication settings and usage counters as a tab-separated text file at a path
' the user picks. SaveTabTextUser first builds one header line from localized resource captions.
' It then appends one row per user marked as entered, keeping each value in the same position as
' its caption. When no user qualifies, an error message is shown and no save dialog opens;
' otherwise the dialog supplies the path, the whole buffer is written in one call and a completion
' message follows. Failures inside the Try are shown in a message box rather than passed to the
' caller.
Imports System
Imports CMT = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CMessageTable
Imports CMB = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CMessageBox
Imports System.Windows.Forms
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.FileUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AnalyzeJobLog
Imports DRADEVIO.bt.psa.v4.PSLibrary.Library.FileUtility
Imports DRADEVIO.bt.psa.v4.DataConvertV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.PSA
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Data
Imports CJOBPRN = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AnalyzeJobLog.ui_JobLogData.CPrintJobInfo
Imports CJOBCPY = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AnalyzeJobLog.ui_JobLogData.CCopyJobInfo
Imports CJOBSCFX = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AnalyzeJobLog.ui_JobLogData.CScanFaxReadJobInfo
Imports CJOBFAX = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AnalyzeJobLog.ui_JobLogData.CFaxJobInfo
Imports CJOBSCAN = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AnalyzeJobLog.ui_JobLogData.CScanJobInfo


Namespace GUI.Main.Controls

    Partial Public Class CFileAccess

        ''' <summary>
        ''' タブ区切りテキストファイルを出力.
        ''' </summary>
        ''' <param name="objUserCollection">出力対象のユーザー情報</param>
        ''' <param name="objParameterInfo">パラメータ情報</param>
        ''' <param name="blnAuthTypeServer">認証種別フラグ（true：サーバー、false：デバイス）</param>
        ''' <remarks>なし</remarks>
        Public Shared Sub SaveTabTextUser(ByVal objUserCollection As CUserInfoCollection, ByVal objParameterInfo As CParameterInfo, _
                                          ByVal blnAuthTypeServer As Boolean)

            Dim objMsgBox As CMB
            ' Becomes True only after a full row for an entered user has been appended, and it
            ' decides between the no-data error and the save dialog.
            Dim blnOutputFlg As Boolean
            Dim strFilePath As String
            ' Holds only the header line while it is built; the user rows go straight into
            ' sbBuffer.
            Dim strTemp As String
            ' Holds the entire file content in memory, so nothing reaches disk until the dialog
            ' has returned a path and the single write call runs.
            Dim sbBuffer As StringBuilder

            ' Both helpers are created before the Try, so the Finally block can clear them on
            ' every exit path.
            sbBuffer = New StringBuilder
            ' The same box object is used for the no-data error and the completion message, and it
            ' is also handed to the dialog helper. Its title comes from the parameter info, the
            ' same title the Catch uses when it shows raw exception text.
            objMsgBox = New CMB(objParameterInfo.MessageBoxTitle)
            blnOutputFlg = False

            ' Any exception here, including one from the dialog or the file write, ends the method
            ' through the Catch after showing the error text.
            Try
                'ヘッダーの設定.
                strTemp = ""

                'ユーザー名.
                strTemp = strTemp & CResource.GetResource("ListColumn_UserName", "", "") & vbTab
                'サーバー名（サーバーが認証方式の場合）.
                If (blnAuthTypeServer) Then
                    ' The server name column exists only for server authentication. The header
                    ' therefore has 43 columns for server and 42 for device, and the row loop
                    ' tests the same flag at the same position to keep every row aligned with it.
                    strTemp = strTemp & CResource.GetResource("ListColumn_ServerName", "", "") & vbTab
                End If
                'ユーザーアドレス.
                strTemp = strTemp & CResource.GetResource("ListColumn_UserAddress", "", "") & vbTab
                ' The three limit captions line up, in this order, with the TotalPrint, ColorPrint
                ' and BwPrint blocks in the row loop.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Limit_Total", "", "") & vbTab         'トータルページ数
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Limit_Color", "", "") & vbTab          'カラー印刷ページ数
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Limit_Bw", "", "") & vbTab             '白黒印刷ページ数

                'Qos台帳情報.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
                ' Each counter caption joins the section name, the size name and the colour name
                ' with underscores. The columns come in TotalSize/LargeSize pairs for Bw,
                ' FullColor, Mono, BiColor and Total, matching the keys Bw, BwLarge, FullColor,
                ' FullColorLarge, MonoColor, MonoColorLarge, BiColor, BiColorLarge, Total and
                ' TotalLarge read later from TotalCounterList.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Mono", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Mono", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab
                ' Document and Paper have no size part, so their captions have only two pieces;
                ' they close the twelve total-section columns.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Document", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Paper", "", "") & vbTab

                'コピー.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
                ' The copy section repeats the ten paired captions of the total section without
                ' Document and Paper, which matches the ten CopyCounterList keys in the row loop.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Mono", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Mono", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab

                'プリント印刷.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
                ' The print section has eight columns because it has no Mono pair, and the row
                ' loop reads no MonoColor keys from PrintCounterList.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab

                'スキャン/FAX.
                'スキャン.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
                ' These four scan captions use Bw and Color names, but the row values come from
                ' the ScanFaxCounterList keys PrintTotalBw, PrintLargeBw, PrintTotalColor and
                ' PrintLargeColor, in that order.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Color", "", "") & vbTab
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Color", "", "") & vbTab

                '読込.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Read", "", "") & vbTab
                ' The two reading columns pair with the DocumentReadTotal and DocumentReadLarge
                ' keys.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Read", "", "") & vbTab

                'FAX送信.
                strTemp = strTemp & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FaxSend", "", "") & vbNewLine
                ' The fax-send caption ends with vbNewLine instead of a tab, which closes the
                ' header. Every row also ends its fax-send value with vbNewLine, so no line has a
                ' trailing tab and the file ends with a line break.
                sbBuffer.Append(strTemp)

                With objUserCollection
                    ' With an empty collection nothing is appended after the header and the flag
                    ' stays False. The no-data error then follows, so a header-only file is never
                    ' offered for saving.
                    If .Count > 0 Then
                        For intCnt As Integer = 0 To .Count - 1
                            ' Users are taken by position from 0 to Count - 1, so rows follow the
                            ' collection's order.
                            Dim objUserInfo As CUserInfo = .Item(intCnt)

                            ' A user whose IsEntry is False adds no row at all, so the file can
                            ' have fewer rows than the collection has items.
                            If objUserInfo.IsEntry Then
                                sbBuffer.Append(objUserInfo.AuthUserSetting.UserName & vbTab)                                   'ユーザー名.
                                ' This uses the same flag test as the header, so the server name
                                ' lands in the second column only when that column exists.
                                If (blnAuthTypeServer) Then
                                    sbBuffer.Append(objUserInfo.AuthUserSetting.ServerName & vbTab)                             'サーバー名（サーバーが認証方式の場合）.
                                End If
                                sbBuffer.Append(objUserInfo.AuthUserSetting.Address & vbTab)                                    'ユーザーアドレス.

                                'Limit値.
                                If (objUserInfo.AuthUserSetting.TotalPrint.IsLimitOn = True) Then                                '[Total Print Used Limit].
                                    ' A limit that is switched on writes its Limit value;
                                    ' otherwise the localized No_Limit_Setting text fills the
                                    ' cell, so one column can mix numbers and text. Example: with
                                    ' TotalPrint on and a Limit of 500, and ColorPrint off, the
                                    ' cells are 500, a tab, then the no-limit text.
                                    sbBuffer.Append(objUserInfo.AuthUserSetting.TotalPrint.Limit & vbTab)
                                Else
                                    sbBuffer.Append(CResource.GetResource("No_Limit_Setting", "", "") & vbTab)
                                End If
                                If (objUserInfo.AuthUserSetting.ColorPrint.IsLimitOn = True) Then                                '[Color Print Used Limit].
                                    sbBuffer.Append(objUserInfo.AuthUserSetting.ColorPrint.Limit & vbTab)
                                Else
                                    sbBuffer.Append(CResource.GetResource("No_Limit_Setting", "", "") & vbTab)
                                End If
                                If (objUserInfo.AuthUserSetting.BwPrint.IsLimitOn = True) Then                                   '[BW Print Used Limit].
                                    ' The BW limit fills the last of the three limit columns, and
                                    ' the counter columns start right after it.
                                    sbBuffer.Append(objUserInfo.AuthUserSetting.BwPrint.Limit & vbTab)
                                Else
                                    sbBuffer.Append(CResource.GetResource("No_Limit_Setting", "", "") & vbTab)
                                End If

                                'Qos台帳情報.
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("Bw") & vbTab)
                                ' Each counter is read by key from its section's list. Nothing
                                ' links a value to its caption except its position, so a key
                                ' added, removed or moved here needs the same change in the header
                                ' block above.
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("BwLarge") & vbTab)
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("FullColor") & vbTab)
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("FullColorLarge") & vbTab)
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("MonoColor") & vbTab)
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("MonoColorLarge") & vbTab)
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("BiColor") & vbTab)
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("BiColorLarge") & vbTab)
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("Total") & vbTab)
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("TotalLarge") & vbTab)
                                ' Document and Paper are read only from the total list, which
                                ' matches the two captions that have no size part.
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("Document") & vbTab)  'FileDocumentNumber     //文件
                                sbBuffer.Append(objUserInfo.AuthCounter.TotalCounterList.GetCounterValue("Paper") & vbTab)     'FilePaperNumber       //用纸

                                'コピー.
                                sbBuffer.Append(objUserInfo.AuthCounter.CopyCounterList.GetCounterValue("Bw") & vbTab)                      'CopyBwNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.CopyCounterList.GetCounterValue("BwLarge") & vbTab)                 'CopyBwLargeNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.CopyCounterList.GetCounterValue("FullColor") & vbTab)               'CopyColorNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.CopyCounterList.GetCounterValue("FullColorLarge") & vbTab)          'CopyColorLargeNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.CopyCounterList.GetCounterValue("MonoColor") & vbTab)               'CopyMonoColorNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.CopyCounterList.GetCounterValue("MonoColorLarge") & vbTab)          'CopyMonoColorLargeNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.CopyCounterList.GetCounterValue("BiColor") & vbTab)                 'CopyBiColorNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.CopyCounterList.GetCounterValue("BiColorLarge") & vbTab)            'CopyBiColorLargeNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.CopyCounterList.GetCounterValue("Total") & vbTab)                   'CopyTotalNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.CopyCounterList.GetCounterValue("TotalLarge") & vbTab)              'CopyLargeTotalNumber

                                'プリント印刷.
                                sbBuffer.Append(objUserInfo.AuthCounter.PrintCounterList.GetCounterValue("Bw") & vbTab)                     'PrintSheetBwNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.PrintCounterList.GetCounterValue("BwLarge") & vbTab)                'PrintSheetBwLargeNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.PrintCounterList.GetCounterValue("FullColor") & vbTab)              'PrintSheetColorNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.PrintCounterList.GetCounterValue("FullColorLarge") & vbTab)         'PrintSheetColorLargeNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.PrintCounterList.GetCounterValue("BiColor") & vbTab)                'PrintSheetBiColorNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.PrintCounterList.GetCounterValue("BiColorLarge") & vbTab)           'PrintSheetBiColorLargeNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.PrintCounterList.GetCounterValue("Total") & vbTab)                  'PrintSheetTotalNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.PrintCounterList.GetCounterValue("TotalLarge") & vbTab)             'PrintSheetLargeTotalNumber

                                'スキャン/FAX.
                                'スキャン.
                                sbBuffer.Append(objUserInfo.AuthCounter.ScanFaxCounterList.GetCounterValue("PrintTotalBw") & vbTab)           'DocumentBwNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.ScanFaxCounterList.GetCounterValue("PrintLargeBw") & vbTab)           'DocumentBwLargeNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.ScanFaxCounterList.GetCounterValue("PrintTotalColor") & vbTab)        'DocumentColorNumber
                                sbBuffer.Append(objUserInfo.AuthCounter.ScanFaxCounterList.GetCounterValue("PrintLargeColor") & vbTab)        'DocumentColorLargeNumber

                                '読込.
                                sbBuffer.Append(objUserInfo.AuthCounter.ScanFaxCounterList.GetCounterValue("DocumentReadTotal") & vbTab)     'DocumentReadNumber.
                                sbBuffer.Append(objUserInfo.AuthCounter.ScanFaxCounterList.GetCounterValue("DocumentReadLarge") & vbTab)     'DocumentReadLargeNumber.
                                'FAX送信.
                                sbBuffer.Append(objUserInfo.AuthCounter.ScanFaxCounterList.GetCounterValue("FaxSend") & vbNewLine)                        'FaxSendNumber.
                                ' The flag is set only after the row's final newline, so every
                                ' appended row is complete when the flag allows saving.
                                blnOutputFlg = True
                            End If
                            ' This clears only the local variable; the item stays in the
                            ' collection.
                            objUserInfo = Nothing
                        Next
                    End If
                End With

                ' This is reached when the collection is empty or when no user is entered. The
                ' message uses the Error_NoDataSaving key, and the Exit Sub below still runs the
                ' Finally block.
                If (blnOutputFlg = False) Then
                    '「エントリーされているユーザーがありません。」
                    objMsgBox.ShowMsgWithProduct("Error_NoDataSaving", MessageBoxButtons.OK)
                    Exit Sub
                End If

                'ファイルを作成するパスの取得.
                strFilePath = OpenSaveFileDialog(CResource.GetResource("FileItem_User", "", "") & "_" & GetTimeStamp() & ".txt", CResource.GetResource("FileType_UserData", "", "") & "|*.txt", objMsgBox)
                ' An empty path is taken as a cancel: the method returns with no message and
                ' discards the buffer it built.
                If (strFilePath = "") Then Exit Sub

                'ファイル書込み処理.
                DRADEVIO.bt.psa.v2.Library.FileUtility.CTextUtility.WriteStringBuilderFile(strFilePath, sbBuffer, Encoding.Default)

                ' This message appears only after WriteStringBuilderFile returns. The file is
                ' written with Encoding.Default, which depends on the runtime and system settings,
                ' so the bytes used for non-ASCII names and captions depend on that setting.
                objMsgBox.ShowMsgWithProduct("Message_CompleteCreateTabTextFile", MessageBoxButtons.OK)
            Catch ex As Exception
                ' The error text is shown here. Finally still runs, and the completion message is not
                ' shown.
                MessageBox.Show(ex.Message, objParameterInfo.MessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Returning here means the exception is not rethrown, so the caller cannot tell
                ' success from failure through this method.
                Exit Sub
            Finally
                ' These assignments run on every exit, including the Exit Sub paths inside the
                ' Try, and they only release the local references.
                sbBuffer = Nothing
                objMsgBox = Nothing
            End Try

        End Sub

    End Class

End Namespace
