' Exports a collection of track records to a tab-separated text file the user picks, in two
' passes. First it builds the whole file in memory: one header row of localized column titles,
' then one row per entry flagged as in use. Only after at least one row has been written does it
' ask for a file path, so nothing is written and no dialog appears when there is no data. The
' header cells and the data cells are appended in matching order, so the two lists must be changed
' together. The two structures at the end are plain record holders for user and file names.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v2.Library

Namespace GUI.Main.Controls

Partial Public Class CFileAccess

#Region "Public Method"

#Region "SaveTabText"

    ''' <summary>
    ''' save the list as tab-text file
    ''' </summary>
    Public Shared Sub SaveTabTextTrack(ByVal objTrackCollection As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
                                 ByVal objParameterInfo As CParameterInfo, _
                                 ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting)
        '書き込み用文字列
        Dim objSB As New System.Text.StringBuilder
        ' Created before the Try so that both the no-data path and the success path can use it. It
        ' carries the product title from the parameter info into every message shown here.
        Dim objMessageBox As New CMessageBox(objParameterInfo.MessageBoxTitle)

        ' データ書き込み済みのフラグ
        Dim flagSuccess As Boolean = False

        ' Any exception raised while building the text, choosing the file or writing it is caught
        ' below and shown to the user. The sub then returns normally, so the caller never sees the
        ' failure.
        Try
            'File ヘッダ ----------------------------------------------------------------------

            If objAuthSetting.TrackMode.TrackType = "Password" Then
                ' In password mode the file starts with two identity columns (password, then file
                ' name); otherwise it starts with one (track name). The data loop tests the same
                ' TrackType value, so header and rows keep the same width.
                objSB.Append(CResource.GetResource("ListColumn_TrackPassword", "", "") + vbTab + CResource.GetResource("ListColumn_File_Name", "", "") + vbTab)
            Else
                objSB.Append(CResource.GetResource("ListColumn_TrackName", "", "") + vbTab)
            End If

            ' The title row for the limit and counter columns is built in this separate string and
            ' appended to the builder in one step once it is complete.
            Dim colTitleList As String = ""

            ' The three limit columns come in the order total, color, black-and-white. The data
            ' loop writes the TotalPrint, ColorPrint and BwPrint limits in that same order.
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Limit_Total", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Limit_Color", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Limit_Bw", "", "") & vbTab

            ' Each counter title joins up to three localized parts with underscores: group, then
            ' size, then color. For example, this cell reads TypeTotal_TotalSize_Bw in resource
            ' terms. Each color comes as a normal-size and large-size pair.
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
            ' The order is fixed as Bw, FullColor, Mono, BiColor, Total, each with a TotalSize and
            ' a LargeSize cell. That gives 10 cells, matching the 10 GetCounterValue keys read
            ' from TotalCounterList.
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Mono", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Mono", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
            ' The Total color pair closes the size-by-color block of the total group. It
            ' corresponds to the keys Total and TotalLarge in the row.
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab


            ' Document and Paper have only a group and an item part, with no size. They fill the
            ' 11th and 12th cells of the total group and match the Document and Paper keys.
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Document", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeTotal", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Paper", "", "") & vbTab

            ' The copy group repeats the same 10-cell pattern as the total group, Mono pair
            ' included, but has no Document or Paper cells.
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Mono", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Mono", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeCopy", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab


            ' The print group has only 8 cells because it has no Mono pair. The print data block
            ' likewise skips the MonoColor keys, so the columns still line up.
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_FullColor", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_BiColor", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypePrint", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Total", "", "") & vbTab


            ' The scan/fax group uses different color parts: Bw, Color and Read, each as a
            ' TotalSize/LargeSize pair. These map to the keys PrintTotalBw, PrintLargeBw,
            ' PrintTotalColor, PrintLargeColor, DocumentReadTotal and DocumentReadLarge.
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Bw", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Color", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Color", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_TotalSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Read", "", "") & vbTab
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_LargeSize", "", "") & "_" & CResource.GetResource("ListColumn_File_Counter_Tab_Read", "", "") & vbTab

            ' The last title cell ends the header row with a line break instead of a tab. Counting
            ' all cells gives 3 + 12 + 10 + 8 + 7 = 40 counter and limit columns, plus 2 identity
            ' columns in password mode (42 in all) or 1 otherwise (41).
            colTitleList = colTitleList & CResource.GetResource("ListColumn_File_Counter_Tab_TypeScanFax", "", "") & "_" & _
                          CResource.GetResource("ListColumn_File_Counter_Tab_FaxSend", "", "") + vbCrLf

            ' From here on, the builder holds the identity titles followed by the rest of the
            ' header. Data rows are added after it.
            objSB.Append(colTitleList)

            ' When the collection is empty the loop is skipped and flagSuccess stays False. That
            ' leads to the no-data message instead of a file containing only a header.
            With objTrackCollection
                If .Count > 0 Then
                    Dim i As Integer
                    For i = 0 To .Count - 1
                        With .Item(i)
                            ' Items not marked as entries produce no row at all, so the file may
                            ' have fewer rows than the collection has items.
                            If .IsEntry = True Then

                                ' This repeats the header's TrackType test. In password mode the
                                ' row carries TrackPassword and TrackInfo, which sit under the
                                ' password and file-name titles.
                                If objAuthSetting.TrackMode.TrackType = "Password" Then
                                    objSB.Append(.TrackSetting.TrackPassword + vbTab)
                                    objSB.Append(.TrackSetting.TrackInfo + vbTab)
                                Else
                                    objSB.Append(.TrackSetting.TrackName + vbTab)
                                End If

                                ' When a limit is switched off, the cell holds the localized
                                ' "No_Limit_Setting" text instead of a number. This keeps one cell
                                ' per limit column either way.
                                If .TrackSetting.TotalPrint.IsLimitOn Then
                                    objSB.Append(.TrackSetting.TotalPrint.Limit + vbTab)
                                Else
                                    objSB.Append(CResource.GetResource("No_Limit_Setting", "", "") + vbTab)
                                End If

                                If .TrackSetting.ColorPrint.IsLimitOn Then
                                    objSB.Append(.TrackSetting.ColorPrint.Limit + vbTab)
                                Else
                                    objSB.Append(CResource.GetResource("No_Limit_Setting", "", "") + vbTab)
                                End If

                                If .TrackSetting.BwPrint.IsLimitOn Then
                                    objSB.Append(.TrackSetting.BwPrint.Limit + vbTab)
                                Else
                                    objSB.Append(CResource.GetResource("No_Limit_Setting", "", "") + vbTab)
                                End If

                                ' The counter keys are read in exactly the header's order. Adding,
                                ' removing or reordering a key here without the matching title
                                ' above would shift every later column.
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("Bw") + vbTab)
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("BwLarge") + vbTab)
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("FullColor") + vbTab)
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("FullColorLarge") + vbTab)
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("MonoColor") + vbTab)
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("MonoColorLarge") + vbTab)
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("BiColor") + vbTab)
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("BiColorLarge") + vbTab)
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("Total") + vbTab)
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("TotalLarge") + vbTab)


                                ' These two keys fill the size-less Document and Paper columns of
                                ' the total group.
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("Document") + vbTab)
                                objSB.Append(.TrackCounter.TotalCounterList.GetCounterValue("Paper") + vbTab)


                                ' The copy block reads the same ten keys as the total block, in
                                ' the same order, from CopyCounterList.
                                objSB.Append(.TrackCounter.CopyCounterList.GetCounterValue("Bw") + vbTab)
                                objSB.Append(.TrackCounter.CopyCounterList.GetCounterValue("BwLarge") + vbTab)
                                objSB.Append(.TrackCounter.CopyCounterList.GetCounterValue("FullColor") + vbTab)
                                objSB.Append(.TrackCounter.CopyCounterList.GetCounterValue("FullColorLarge") + vbTab)
                                objSB.Append(.TrackCounter.CopyCounterList.GetCounterValue("MonoColor") + vbTab)
                                objSB.Append(.TrackCounter.CopyCounterList.GetCounterValue("MonoColorLarge") + vbTab)
                                objSB.Append(.TrackCounter.CopyCounterList.GetCounterValue("BiColor") + vbTab)
                                objSB.Append(.TrackCounter.CopyCounterList.GetCounterValue("BiColorLarge") + vbTab)
                                objSB.Append(.TrackCounter.CopyCounterList.GetCounterValue("Total") + vbTab)
                                objSB.Append(.TrackCounter.CopyCounterList.GetCounterValue("TotalLarge") + vbTab)


                                ' The print block reads eight keys and omits MonoColor and
                                ' MonoColorLarge, in step with the 8-cell print header.
                                objSB.Append(.TrackCounter.PrintCounterList.GetCounterValue("Bw") + vbTab)
                                objSB.Append(.TrackCounter.PrintCounterList.GetCounterValue("BwLarge") + vbTab)
                                objSB.Append(.TrackCounter.PrintCounterList.GetCounterValue("FullColor") + vbTab)
                                objSB.Append(.TrackCounter.PrintCounterList.GetCounterValue("FullColorLarge") + vbTab)
                                objSB.Append(.TrackCounter.PrintCounterList.GetCounterValue("BiColor") + vbTab)
                                objSB.Append(.TrackCounter.PrintCounterList.GetCounterValue("BiColorLarge") + vbTab)
                                objSB.Append(.TrackCounter.PrintCounterList.GetCounterValue("Total") + vbTab)
                                objSB.Append(.TrackCounter.PrintCounterList.GetCounterValue("TotalLarge") + vbTab)

                                ' Scan/fax values come from their own key names, not the color
                                ' names used by the other groups.
                                objSB.Append(.TrackCounter.ScanFaxCounterList.GetCounterValue("PrintTotalBw") + vbTab)
                                objSB.Append(.TrackCounter.ScanFaxCounterList.GetCounterValue("PrintLargeBw") + vbTab)
                                objSB.Append(.TrackCounter.ScanFaxCounterList.GetCounterValue("PrintTotalColor") + vbTab)
                                objSB.Append(.TrackCounter.ScanFaxCounterList.GetCounterValue("PrintLargeColor") + vbTab)
                                objSB.Append(.TrackCounter.ScanFaxCounterList.GetCounterValue("DocumentReadTotal") + vbTab)
                                objSB.Append(.TrackCounter.ScanFaxCounterList.GetCounterValue("DocumentReadLarge") + vbTab)
                                ' The last value ends the row with a line break, matching the end
                                ' of the header row.
                                objSB.Append(.TrackCounter.ScanFaxCounterList.GetCounterValue("FaxSend") + vbCrLf)

                                ' This is set inside the IsEntry branch, so it becomes True only
                                ' once at least one data row has actually been appended.
                                flagSuccess = True
                            End If
                        End With
                    Next
                End If
            End With

            ''書き込み済みかをチェック
            If Not flagSuccess Then
                'データがないときはエラーとする（本来はできない状態だが。。。）
                objMessageBox.ShowMsgWithProduct("Error_NoDataSaving", MessageBoxButtons.OK)
                ' Leaving here still runs the Finally block. No file dialog is opened and nothing
                ' is written.
                Exit Sub
            End If

            'open FileDialog
            Dim wFile As String = OpenSaveFileDialog(CResource.GetResource("FileItem_Track", "", "") + "_" + GetTimeStamp() + ".txt", _
                                                CResource.GetResource("FileType_TrackData", "", "") & "|*.txt", objMessageBox)
            ' An empty path is taken as the user cancelling the dialog. The sub returns without
            ' writing and without showing the completion message.
            If wFile = "" Then Exit Sub

            'create tab-text file
            FileUtility.CTextUtility.WriteStringBuilderFile(wFile, objSB, System.Text.Encoding.Default)

            ' This message is reached only after the write call has returned without throwing.
            objMessageBox.ShowMsgWithProduct("Message_CompleteCreateTabTextFile", MessageBoxButtons.OK)

        Catch ex As Exception
            ' Failures are shown through the standard MessageBox with an error icon and the same
            ' title, not through objMessageBox. The exception is not rethrown.
            MessageBox.Show(ex.Message, objParameterInfo.MessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Both locals are released on every path: success, no data, cancel or exception.
            objSB = Nothing
            objMessageBox = Nothing

        End Try

    End Sub
#End Region

#End Region


End Class

''' <summary>
''' Fileリスト格納用構造体
''' </summary>
''' <remarks></remarks>
Public Structure FileList
    ''' <summary>
    ''' Members declared with Dim inside a Structure are Public, so both names can be read and set
    ''' directly by any code holding the value.
    ''' </summary>
    Dim UserName As String
    Dim FileName As String
End Structure

''' <summary>
''' Archiveリスト格納用構造体
''' </summary>
''' <remarks></remarks>
Public Structure ArchiveList
    ''' <summary>
    ''' Like FileList, this is a value type, so assigning or passing it copies its single UserName
    ''' field.
    ''' </summary>
    Dim UserName As String
End Structure

End Namespace
