' Acts as the device-export entry point for a settings view. InitDialog fetches the parameter info
' through the host callback, builds or reuses the settings form, and opens the file dialog that
' matches the current exec kind, returning the chosen path or Nothing. GetExportingItem then
' collects the items to export. It pairs the account-authority checkbox item, which may also write
' privilege and level data into the caller-supplied Worksheet, with the items returned by the
' current settings view. InitDialog must run first, because it sets myParameterInfo, Frm1 and
' myExportList, which the export methods read.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceExport
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceExport.DeviceExportItem
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
'    2012/06/25 DataObject事前対応 INSERT

Namespace Device_Export

#Region " CDeviceExportInfo "
    Partial Public Class CDeviceExportInfo
        Inherits CInfoBase

#Region " Member "
        ''' <summary>PluginID(GUID)</summary>
        Private myPluginID As String
        ''' <summary>ParameterInfo</summary>
        Private myParameterInfo As CParameterInfo

        ''' <summary>出力ファイル形式</summary>
        Private myDeviceExportFileType As CParameterInfo.DeviceExportFileType
        ''' <summary>設定値出力ファイル形式用クラス</summary>
        Private myDevExpType As CDevExpTypeInfo
        ''' <summary>リストView</summary>
        Private myExportList As ListView
        ''' <summary>アカウント得失権限のチェックボックス</summary>
        Private myCtmAccountAuth As CCheckBox
        ''' <summary>機能追加キットのチェックボックス</summary>
        Private myCtmFunctionAdd As CCheckBox
        '  2012/06/25 DataObject事前対応 START 
        Protected Frm1 As UserControl
        '  2012/06/25 DataObject事前対応 END 
        Private myFilepath As String
        ''' <summary>
        ''' These three hold Excel output settings copied from PluginAppInfo.ExcelOutputSetting each
        ''' time InitDialog runs.
        ''' </summary>
        Private myStrMasterDlgInit As String
        Private myStrExcelInifile As String
        Private myStrExportWait As String

#End Region

#Region " Initialize Display "

        ''' <summary>
        ''' 画面の初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Function InitDialog(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, Optional ByVal objDeviceData As DataObjectV345.CDevice = Nothing, Optional ByVal ibPostId As String = "") As Object
            ' When the caller passes no device, the device currently selected in the management
            ' info is used instead.
            If objDeviceData Is Nothing Then
                objDeviceData = CPsaAdapter.GetSelectDevice(_DeviceManagementInfo)
            End If

            '情報設定
            Dim objDeviceImportInfo As CDeviceImportInfo

            ' The import-info helper is fetched from the host callback by a fixed identifier
            ' string and primed with the management info and device. Its ParameterInfo then
            ' becomes this class's parameter source for every later call.
            objDeviceImportInfo = Me.GetCallback.GetCommonDeviceImportInfo("CDE87BFA-BB05-4D1A-98BC-4261E9E7713F")
            Call objDeviceImportInfo.SetParameterInfo(_DeviceManagementInfo, objDeviceData)

            Me.myParameterInfo = objDeviceImportInfo.ParameterInfo
            ' パラメーター情報を取得
            Dim strConfigPath = "ExcelOutputSettingConfigPath"
            ' File names for Excel import, passed with the config key above to
            ' GetUserSpecificSubFolderConfigPath. The master name is also joined to
            ' ConfigFolderPath for Excel export.
            Dim strSettingFileName = "ExcelOutputSetting.xml"
            Dim strMasterFileName = "Excel_master.xml"
            Dim strTemplateFileName = "Excel.xml"
            ' Plain string concatenation, so ConfigFolderPath must already end with a separator
            ' for the result to name a file inside that folder.
            Dim strMasterPath As String = myParameterInfo.PluginAppInfo.ConfigFolderPath + strMasterFileName
            myStrMasterDlgInit = myParameterInfo.PluginAppInfo.ExcelOutputSetting.MasterDlgInit
            myStrExcelInifile = myParameterInfo.PluginAppInfo.ExcelOutputSetting.ExcelInifile
            myStrExportWait = myParameterInfo.PluginAppInfo.ExcelOutputSetting.ExportWait

            ' CSV counterparts of the Excel key and file names, used the same way for CSV import
            ' and export.
            Dim strCnfieldPath As String = "CsvOutputSettingConfigPath"
            Dim strCsvSettingFileName As String = "CsvOutputSetting.xml"
            Dim strCsvMasterFileName As String = "Csv_master.xml"
            Dim strCsvTemplateFileName As String = "Csv.xml"

            Dim strCsvMasterPath As String = myParameterInfo.PluginAppInfo.ConfigFolderPath + strCsvMasterFileName

            ' Init must run before the dispatch below, because the export methods read Frm1 and
            ' myExportList, which Init sets.
            Me.Init()

            ' Dispatch on the exec kind. Each branch returns the selected file path, or Nothing
            ' when no file is chosen, and a kind not listed here falls through to Nothing.
            If myParameterInfo.XmlExecType = CParameterInfo.XmlExecKind.None Then
                ' With no exec kind set, the base class's export-mode flag picks the standard
                ' export or import dialog.
                Return Me.InitDialogMode()
            ElseIf myParameterInfo.XmlExecType = CParameterInfo.XmlExecKind.Import_Excel Then
                Return Me.InitDialogExcelImportMode(myParameterInfo.PluginAppInfo.GetUserSpecificSubFolderConfigPath(strConfigPath, strSettingFileName, strMasterFileName, strTemplateFileName))
            ElseIf myParameterInfo.XmlExecType = CParameterInfo.XmlExecKind.Import_Csv Then
                ' CSV import also receives the device and post id, which it forwards to
                ' XmlFilepath.
                Return Me.InitDialogCsvImportMode(objDeviceData, ibPostId, myParameterInfo.PluginAppInfo.GetUserSpecificSubFolderConfigPath(strCnfieldPath, strCsvSettingFileName, strCsvMasterFileName, strCsvTemplateFileName))
            ElseIf myParameterInfo.XmlExecType = CParameterInfo.XmlExecKind.Export_Excel Then
                Return Me.InitDialogExcelExportMode(_DeviceManagementInfo, strMasterPath)
            ElseIf myParameterInfo.XmlExecType = CParameterInfo.XmlExecKind.Export_Csv Then
                Return Me.InitDialogCsvExportMode(_DeviceManagementInfo, strCsvMasterPath)
            ElseIf myParameterInfo.XmlExecType = CParameterInfo.XmlExecKind.Export Then
                Return Me.InitDialogExportMode()
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' The form is created only on the first call and then reused, but it gets the current
        ''' parameter info on every call, so a reused form does not keep earlier settings. The
        ''' export list is found by control name and stays Nothing if no such control exists.
        ''' </summary>
        Private Sub Init()
            If Me.Frm1 Is Nothing Then
                Me.Frm1 = New FDeviceExInport(Me.myParameterInfo)
            End If

            Me.Frm1.Dock = DockStyle.Fill
            Me.Frm1.SetParameterInfo(Me.myParameterInfo)
            '   2012/06/25 DataObject事前対応 START 

            Me.myExportList = CType(Me.Frm1.Controls("lstExportList"), Global.System.Windows.Forms.ListView)

        End Sub

        ''' <summary>
        ''' Used only when no exec kind is set. m_blnIsExportMode, kept by the base class, chooses
        ''' between the export and import library dialogs.
        ''' </summary>
        Private Function InitDialogMode() As Object
            If Me.m_blnIsExportMode Then
                Return Me.InitDialogExportMode()
            Else
                Return Me.InitDialogImportMode()
            End If
        End Function

#Region "XML Import mode"
        ''' <summary>
        ''' Shows a single-selection .xlsx open dialog starting in the user's config subfolder. Any
        ''' result other than OK gives Nothing; otherwise the full path of the chosen file is
        ''' returned.
        ''' </summary>
        Private Function InitDialogExcelImportMode(ByVal initialFolder As String) As Object
            Dim openFileDialog As OpenFileDialog = New OpenFileDialog()
            openFileDialog.InitialDirectory = initialFolder
            openFileDialog.Filter = "Excelファイル(*.xlsx)|*.xlsx"
            openFileDialog.Multiselect = False

            If Not openFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Return Nothing
            End If
            Return openFileDialog.FileName

        End Function

        ''' <summary>
        ''' strFilepath starts as Nothing and is passed with the folder, post id and device to
        ''' XmlFilepath, whose result is returned unchanged.
        ''' </summary>
        Private Function InitDialogCsvImportMode(ByVal objDeviceData As DataObjectV345.CDevice, ByVal ibPostId As String, ByVal initialFolder As String) As Object
            Dim strFilepath As String = Nothing
            Return myParameterInfo.XmlFilepath(initialFolder, strFilepath, ibPostId, objDeviceData)
        End Function
#End Region

#Region " dialog display for Excel Export mode "
        ''' <summary>
        ''' Opens the output-type dialog built from the parameter and management info. Its FileName
        ''' is the result, and a Nothing FileName gives Nothing.
        ''' </summary>
        Private Function InitDialogExcelExportMode(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal strMasterPath As String) As Object
            Dim strFilepath As String

            If myParameterInfo.XmlExecType = CParameterInfo.XmlExecKind.None Then
                Return Me.InitDialogExportMode()

            ElseIf myParameterInfo.XmlExecType = CParameterInfo.XmlExecKind.Export_Excel Then
                With New Export.DlgOuputType(myParameterInfo, _DeviceManagementInfo)
                    Call .ShowDialog()
                    strFilepath = .FileName
                    If strFilepath Is Nothing Then
                        Return Nothing
                    End If

                    Return strFilepath
                End With
            End If
            Return Nothing
        End Function

#End Region

#Region " dialog display for Csv Export mode "
        ''' <summary>
        ''' CSV counterpart of the Excel export dialog: the CSV output-type dialog's FileName is
        ''' returned, or Nothing when it has none.
        ''' </summary>
        Private Function InitDialogCsvExportMode(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal strMasterPath As String) As Object
            Dim strFilepath As String

            If myParameterInfo.XmlExecType = CParameterInfo.XmlExecKind.None Then
                Return Me.InitDialogExportMode()

            ElseIf myParameterInfo.XmlExecType = CParameterInfo.XmlExecKind.Export_Csv Then
                With New Export.CsvOuputType(myParameterInfo, _DeviceManagementInfo)
                    Call .ShowDialog()
                    strFilepath = .FileName
                    If strFilepath Is Nothing Then
                        Return Nothing
                    End If

                    Return strFilepath
                End With
            End If

            Return Nothing
        End Function
#End Region

#Region " dialog display for standared mode "
        ''' <summary>
        ''' Runs the shared file-export dialog with the help folder set. Cancel gives Nothing, and
        ''' any other dialog result returns the library's ExportFilePath.
        ''' </summary>
        Private Function InitDialogExportMode() As Object
            With New FileExportLibV40.CFileExportInfo(myParameterInfo.MessageBoxTitle, myParameterInfo.PluginAppInfo)
                Call .ImportLib.SetHelpFolderPath(myParameterInfo.HelpFolderPath)
                If .ImportLib.ShowDialog().Equals(Windows.Forms.DialogResult.Cancel) Then
                    Return Nothing
                Else
                    Return .ImportLib.ExportFilePath()
                End If
            End With
        End Function

        ''' <summary>
        ''' Same pattern with the file-import library. The path is again read from the library's
        ''' ExportFilePath member, and Cancel gives Nothing.
        ''' </summary>
        Private Function InitDialogImportMode() As Object
            With New FileImportLibV40.CFileImportInfo(myParameterInfo.MessageBoxTitle, myParameterInfo.PluginAppInfo)
                Call .ImportLib.SetHelpFolderPath(myParameterInfo.HelpFolderPath)
                If .ImportLib.ShowDialog().Equals(Windows.Forms.DialogResult.Cancel) Then
                    Return Nothing
                Else
                    Return .ImportLib.ExportFilePath()
                End If
            End With
        End Function
#End Region

#End Region

#Region " External Connect "

        ''' <summary>
        ''' PluginIDの設定
        ''' </summary>
        ''' <value>PluginID(GUID)</value>
        ''' <remarks></remarks>
        Public WriteOnly Property PluginID() As String Implements v2.Plugin.InterfaceDefine.IPlugin.PluginID
            Set(ByVal Value As String)
                Me.myPluginID = Value
            End Set
        End Property

        ''' <summary>
        ''' キャンセル処理を行う．
        ''' </summary>
        ''' <remarks>ダイアログがひとつも開かれていない場合，動作は保障されない．唯一開かれているダイアログをキャンセルすると同時に，
        ''' デバイスインポート処理は中止される．</remarks>
        Public Overrides Sub Cancel() Implements v2.Plugin.InterfaceDefine.DeviceExport.IDeviceExport.Cancel
            'なし

        End Sub

        ''' <summary>
        ''' インポートデータの取得処理中フラグ
        ''' </summary>
        ''' <value>True:処理中、False:処理終了</value>
        ''' <returns>True:処理中、False:処理終了</returns>
        ''' <remarks>
        ''' </remarks>
        Public ReadOnly Property InProcess() As Boolean Implements v2.Plugin.InterfaceDefine.DeviceExport.IDeviceExport.InProcess
            Get
                '処理なし
                Return False
            End Get
        End Property

#End Region

#Region " Internal Process "
        ''' <summary>
        ''' 表示内容を更新する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub UpdateView()
            'なし

        End Sub

        ''' <summary>
        ''' エクスポート中のインポートアイテムを返す．
        ''' </summary>
        ''' <param name="objDeviceData">インポート中のデバイスインポートデータオブジェクト</param>
        ''' <returns>該当インポートアイテム．存在しない場合は <c>Nothing</c></returns>
        ''' <remarks></remarks>
        Public Function GetExportingItem(ByVal objDeviceData As DataObjectV345.CDevice) As IDeviceExportItem() Implements v2.Plugin.InterfaceDefine.DeviceExport.IDeviceExport.GetExportingItem
            '常に全てが対象

            'アカウント得失権限が選択された場合
            Dim objExportAcAuth As IDeviceExportItem = Nothing
            ' The account-authority item is gathered first. If it yields Nothing (box missing or
            ' unchecked, or a sheet lookup failed), the method returns Nothing without asking the
            ' settings view for its items.
            objExportAcAuth = Me.GetExportingAccountAuthorized(objDeviceData)
            If objExportAcAuth Is Nothing Then
                Return Nothing
            End If

            'アカウント得失権限以外
            Dim objExportIArray As IDeviceExportItem() = Nothing
            '   2012/06/25 DataObject事前対応 START 
            objExportIArray = Me.GetExportingNotAccountAuthorized(Me.Frm1, objDeviceData)
            '   2012/06/25 DataObject事前対応 END

            If objExportIArray Is Nothing OrElse objExportIArray.Length = 0 Then
                ' With no other items, the result is a one-element array holding only the
                ' account-authority item.
                Return New IDeviceExportItem() {objExportAcAuth}
            End If

            '配列マージ
            Dim ilSize As Integer = objExportIArray.Length
            ' VB array bounds are upper indexes, so this has Length + 1 slots. For 3 view items,
            ' indexes 0 to 2 take the copies and index 3 takes the account-authority item, which
            ' is always last.
            Dim objIArrayMerge(ilSize) As IDeviceExportItem
            objExportIArray.CopyTo(objIArrayMerge, 0)
            objIArrayMerge(ilSize) = objExportAcAuth

            Return objIArrayMerge
        End Function

        ''' <summary>
        ''' アカウント得失権限が選択されている場合の処理
        ''' </summary>
        ''' <param name="objDeviceData">インポート中のデバイスインポートデータオブジェクト</param>
        ''' <returns>該当インポートアイテム．存在しない場合は <c>Nothing</c></returns>
        ''' <remarks></remarks>
        Private Function GetExportingAccountAuthorized(ByVal objDeviceData As DataObjectV345.CDevice) As IDeviceExportItem
            'リストから「アカウント得失権限」を探す
            Me.myCtmAccountAuth = CType(Me.myExportList.Items("accountauth"), CCheckBox)
            ' A missing "accountauth" key makes the list indexer return Nothing, handled here like
            ' an unchecked box.
            If (Me.myCtmAccountAuth Is Nothing) OrElse (Not Me.myCtmAccountAuth.Checked) Then
                Return Nothing
            End If

            ' From here on the item is returned even when no data are written. Under a license
            ' kind neither case below handles, only ExportName is set.
            Dim objMyExportItem As IDeviceExportItem = New CDeviceExportItem
            With objMyExportItem
                '項目名
                .ExportName = Me.myCtmAccountAuth.Text

                'データ設定用
                Dim objMfpCtl As UserControl
                Dim intPos As Integer
                Dim intRet As Integer
                Dim objDevice As DataObjectV345.CDevice
                Dim objMatrix(,) As String
                Dim innerCols As Integer
                Dim i As Integer
                Dim objUserData As DataObjectV345.User.CUserDataCollection
                Dim strCondition As String
                Dim objSelectedUsers As List(Of DataObjectV345.User.CUserDataSubClass)

                '項目データ
                Select Case myParameterInfo.SystemLicense
                    ' Classic license: one lookup fixes the sheet layout, and the shared level and
                    ' privilege rows are written in a single block.
                    Case CParameterInfo.LicenseKind.SDClassic
                        objMfpCtl = New AuthoritySO

                        '行と列数を取得する
                        intRet = myParameterInfo.FDeviceView.GetSheet(4, Me.Worksheet, innerCols, intPos, 2, 8)
                        ' A negative GetSheet result drops the whole account-authority item, which
                        ' in turn makes GetExportingItem return Nothing. innerCols comes back from
                        ' GetSheet and sizes the matrix below.
                        If intRet < 0 Then
                            Return Nothing
                        End If

                        'コピーデータ作成
                        objDevice = objDeviceData.Copy
                        ' The control works on a copy, so filling the view does not change the
                        ' caller's device data.
                        objMfpCtl.DeviceData = objDevice

                        '（注！二次元需要です）
                        ReDim objMatrix(innerCols, objMfpCtl.GetExcelRowsCount() - 1)

                        'シートにデータをセット
                        Dim lst() As SubClassMappingData = Nothing
                        ' SetMappingData fills lst, then GetViewData loads the device data into
                        ' those mapping entries, which the loop below reads in order.
                        objMfpCtl.SetMappingData(lst)
                        objMfpCtl.GetViewData(objMfpCtl.GetDeviceDataSetToMappingData, lst)

                        ' Entry i goes to matrix row i * 2, so odd rows are not written here.
                        ' Entries 2 and 5 carry per-user privilege values, with DBNull turned into
                        ' empty strings; every other entry copies its UserLevel values, capped at
                        ' p_intLEVEL_MAX. Example: 10 levels with p_intLEVEL_MAX 8 give intLength
                        ' = Min(9, 7) = 7, so j runs 0 to 7.
                        For i = 0 To lst.Length - 1
                            If i = 2 OrElse i = 5 Then
                                For j As Integer = 0 To lst(i).UserAuthData.Count - 1
                                    objMatrix(i * 2, j) = If(DBNull.Value.Equals(lst(i).UserAuthData.Item(j).Privilege), _
                                        String.Empty, lst(i).UserAuthData.Item(j).Privilege)

                                Next
                            Else
                                Dim intLength = Math.Min(lst(i).UserLevel.Length - 1, myParameterInfo.FDeviceView.p_intLEVEL_MAX - 1)
                                For j As Integer = 0 To intLength
                                    objMatrix(i * 2, j) = lst(i).UserLevel(j)
                                Next
                            End If
                        Next

                        'Worksheetにセット
                        Call StoreToSheet(objMatrix)

                    ' App license: the layout depends on function access control support, and data
                    ' go to the sheet one user column at a time.
                    Case CParameterInfo.LicenseKind.SDApp

                        objMfpCtl = New Authority

                        ' Support for function access control chooses the first GetSheet argument,
                        ' 12 or 13. The same choice is repeated for the second lookup further
                        ' down.
                        If myParameterInfo.IsSupportFunctionAccessContro(objDeviceData) Then
                            '行と列数を取得する
                            intRet = myParameterInfo.FDeviceView.GetSheet(12, Me.Worksheet, innerCols, intPos, 2, 8)
                        Else
                            '行と列数を取得する
                            intRet = myParameterInfo.FDeviceView.GetSheet(13, Me.Worksheet, innerCols, intPos, 2, 8)
                        End If

                        If intRet < 0 Then
                            Return Nothing
                        End If

                        'コピーデータ作成
                        objDevice = objDeviceData.Copy
                        objMfpCtl.DeviceData = objDevice

                        '（注！二次元需要です）
                        ReDim objMatrix(innerCols, objMfpCtl.GetExcelRowsCount() - 1)

                        'シートにデータをセット
                        Dim lst() As SubClassMappingData = Nothing
                        objMfpCtl.SetMappingData(lst)
                        objMfpCtl.GetViewData(objMfpCtl.GetDeviceDataSetToMappingData, lst)

                        For i = 0 To lst.Length - 1
                            ' Same mapping as the classic case, except that entry 6 also carries
                            ' privileges and entry 7 is skipped, so row 14 is left unwritten.
                            If i = 2 OrElse i = 5 OrElse i = 6 Then
                                For j As Integer = 0 To lst(i).UserAuthData.Count - 1
                                    objMatrix(i * 2, j) = If(DBNull.Value.Equals(lst(i).UserAuthData.Item(j).Privilege), _
                                        String.Empty, lst(i).UserAuthData.Item(j).Privilege)
                                Next
                            ElseIf i = 7 Then
                            Else
                                Dim intLength = Math.Min(lst(i).UserLevel.Length - 1, myParameterInfo.FDeviceView.p_intLEVEL_MAX - 1)
                                For j As Integer = 0 To intLength
                                    objMatrix(i * 2, j) = lst(i).UserLevel(j)
                                Next
                            End If
                        Next

                        'ユーザーの詳細設定情報(個人セル)
                        If myParameterInfo.IsSupportFunctionAccessContro(objDeviceData) Then
                            ' A second lookup, with 3 in place of 2, precedes the per-user
                            ' columns. A negative result again drops the whole item.
                            intRet = myParameterInfo.FDeviceView.GetSheet(12, Me.Worksheet, innerCols, intPos, 3, 8)
                        Else
                            intRet = myParameterInfo.FDeviceView.GetSheet(13, Me.Worksheet, innerCols, intPos, 3, 8)
                        End If

                        If intRet < 0 Then
                            Return Nothing
                        End If

                        objSelectedUsers = New List(Of DataObjectV345.User.CUserDataSubClass)

                        ' If no rows are selected in the control, or its select-all box is
                        ' checked, every available user matching the condition from the settings
                        ' form is exported; otherwise only the selected users are. The CType
                        ' expects the returned collection to be a List of CUserDataSubClass.
                        If objMfpCtl.SelectedCount = 0 OrElse objMfpCtl.SelectAllCheckBox Then
                            'ユーザーデータ条件取得
                            Me.SetUserConditionInfo(strCondition)
                            objUserData = objDevice.DeviceData.UserCollection.GetAvailableUserData(strCondition)
                            objSelectedUsers.AddRange(CType(objUserData, List(Of DataObjectV345.User.CUserDataSubClass)))
                        Else
                            '   2012/06/26 DataObject対応 START 
                            objSelectedUsers.AddRange(objMfpCtl.GetDataSubClassSelected())
                            '   2012/06/26 DataObject対応 END
                        End If

                        ' In this branch the shared rows built above reach the sheet only through
                        ' the per-user writes, so with no users the item is returned with nothing
                        ' stored.
                        If objSelectedUsers Is Nothing OrElse objSelectedUsers.Count = 0 Then
                            Return objMyExportItem
                        End If

                        ' User m fills matrix row m + 1 and is written to one column at 9 + m,
                        ' rows 3 to p_intLEVEL_MAX + 7; the third user (m = 2) lands in column 11.
                        ' The matrix is not cleared between users, so each write carries
                        ' everything set so far.
                        For m As Integer = 0 To objSelectedUsers.Count - 1
                            For n As Integer = 0 To objSelectedUsers.Item(m).UserAuthData.Count - 1
                                objMatrix(m + 1, n) = If(DBNull.Value.Equals(objSelectedUsers.Item(m).UserAuthData.Item(n).Privilege), _
                                    String.Empty, objSelectedUsers.Item(m).UserAuthData.Item(n).Privilege)
                            Next
                            'ユーザー数だけ列を分け、Worksheetにセット
                            Dim objRange As Microsoft.Office.Interop.Excel.Range = Me.Worksheet.Range(Me.Worksheet.Cells(3, 9 + m), Me.Worksheet.Cells(myParameterInfo.FDeviceView.p_intLEVEL_MAX + 7, 9 + m))
                            Call StoreToSheet(objMatrix, m, objRange)
                        Next

                End Select
            End With

            Return objMyExportItem
        End Function


        '''     <summary>
        '''         アカウント得失権限以外の場合の処理. ユーザコントロールをまわるために引数suserGUIが必要
        '''     </summary>
        '''     <param name="objDeviceData"> インポート中のデバイスインポートデータオブジェクト </param>
        '''     <param name="suserGUI"> UserControlオブジェクト </param>
        '''     <returns>該当インポートアイテム．存在しない場合は <c>Nothing</c></returns>
        '''     <remarks></remarks>  
        Private Function GetExportingNotAccountAuthorized(ByVal suserGUI As UserControl, ByVal objDeviceData As DataObjectV345.CDevice) As IDeviceExportItem()
            ' Each view kind casts the form to its matching base type and delegates to it; CType
            ' throws InvalidCastException if Frm1 is not that type. An unlisted kind asserts in
            ' debug builds and returns Nothing, which GetExportingItem treats as no extra items.
            Select Case Me.myParameterInfo.CurrentSettingItemViewType
                Case CParameterInfo.SettingItemViewType.LAddress
                    Dim addressOject As FBase_Address = CType(suserGUI, FBase_Address)
                    Return addressOject.GetExportingItem(objDeviceData)

                Case CParameterInfo.SettingItemViewType.LBooks
                    Dim bookOject As FBase_Books = CType(suserGUI, FBase_Books)
                    Return bookOject.GetExportingItem(objDeviceData)

                Case CParameterInfo.SettingItemViewType.LCommon
                    Dim commonOject As FBase_Common = CType(suserGUI, FBase_Common)
                    Return commonOject.GetExportingItem(objDeviceData)
                Case CParameterInfo.SettingItemViewType.LFax_EDoc

                    Dim fax_EDocOject As FBase_Fax_EDoc = CType(suserGUI, FBase_Fax_EDoc)
                    Return fax_EDocOject.GetExportingItem(objDeviceData)

                Case CParameterInfo.SettingItemViewType.LPrinter
                    Dim printerOject As FBase_Printer = CType(suserGUI, FBase_Printer)
                    Return printerOject.GetExportingItem(objDeviceData)

                Case CParameterInfo.SettingItemViewType.LSpecialType
                    Dim specialTypeOject As FBase_SpecialType = CType(suserGUI, FBase_SpecialType)
                    Return specialTypeOject.GetExportingItem(objDeviceData)
                Case Else
                    Debug.Assert(False)
            End Select

            Return Nothing

        End Function

#End Region

#Region "get condition user from UserControl"
        ''' <summary>
        ''' get condition user from UserControl for case Sdappication
        ''' </summary>
        ''' <param name="strCondition"></param>
        ''' <remarks></remarks>
        Private Sub SetUserConditionInfo(ByRef strCondition As String)

            ' The form fills the condition string through ByRef. It must be an FBase_SpecialType
            ' here, or the cast throws.
            Dim fauthoritycotrol As FBase_SpecialType = CType(Me.Frm1, FBase_SpecialType)
            fauthoritycotrol.SetUserConditionInfo(strCondition)

        End Sub
#End Region

#Region "Excel"

        ''' <summary>
        ''' エクセルシートを取得
        ''' </summary>
        ''' <value></value>
        ''' <returns>エクセルシート</returns>
        ''' <remarks></remarks>
        Public Property Worksheet() As Microsoft.Office.Interop.Excel.Worksheet Implements v2.Plugin.InterfaceDefine.DeviceExport.IDeviceExport.Worksheet

        ''' <summary>
        ''' エクセルシートにセット
        ''' </summary>
        ''' <param name="objMatrix">2次元配列</param>
        ''' <remarks></remarks>
        Private Sub StoreToSheet(ByVal objMatrix(,) As String)

            ' Without a worksheet set by the caller nothing is written. Otherwise the matrix goes
            ' to the block from row 3, column 8 to row p_intLEVEL_MAX + 7, column 9; with
            ' p_intLEVEL_MAX = 8 that is rows 3 to 15.
            If Me.Worksheet Is Nothing Then
                Exit Sub
            End If

            With Me.Worksheet
                .Range(.Cells(3, 8), .Cells(myParameterInfo.FDeviceView.p_intLEVEL_MAX + 7, 9)).Value = objMatrix
            End With

        End Sub

        ''' <summary>
        ''' エクセルシートにセット
        ''' </summary>
        ''' <param name="objMatrix">2次元配列</param>
        ''' <param name="intU">1始まりのユーザー数</param>
        ''' <param name="objRange"></param>
        ''' <remarks></remarks>
        Private Sub StoreToSheet(ByVal objMatrix(,) As String, ByVal intU As Integer, ByVal objRange As Microsoft.Office.Interop.Excel.Range)

            ' Same worksheet guard. Here the caller supplies the exact range, one column per user.
            If Me.Worksheet Is Nothing Then
                Exit Sub
            End If

            With Me.Worksheet
                objRange.Value = objMatrix
            End With

        End Sub

#End Region

        ''' <summary>
        ''' Always reports True to the host.
        ''' </summary>
        Public Function CommandDrawOverflow() As Boolean Implements v2.Plugin.InterfaceDefine.DeviceExport.IDeviceExport.CommandDrawOverflow
            Return True
        End Function
    End Class
#End Region

End Namespace
