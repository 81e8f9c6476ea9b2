' Helper routines and event handlers for the user edit form: locating the AppOption.xml path,
' deciding whether the selected IC card type can be written to all target devices, and driving the
' function-limit grid and the track checkbox. The flag m_IsAllDeviceEagle is shared state:
' IsAllDeviceEagle sets it, and both setFunctionLimitTag2IndexTable and the combo-box handler read
' it to pick between two row layouts, so the flag should be computed before either one runs. The
' grid's DropDownClosed handler is attached lazily from dgvFunctionLimit_EditingControlShowing
' rather than at design time.
Option Strict On

Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace Wizard.user.editor
Partial Public Class FUserEdit
    Inherits System.Windows.Forms.Form

#Region "Enum"

    ''' <summary>
    ''' No explicit values follow TYPE_A, so the members count up from 0: TYPE_A=0, LEGIC_PID=1,
    ''' MYFARE_PID=2, NONE=3.
    ''' </summary>
    Private Enum TypeAPlugin As Integer
        TYPE_A = 0
        LEGIC_PID
        MYFARE_PID
        NONE
    End Enum

#End Region

#Region "定数"

    ''' <summary>
    ''' Numbering starts at 1, so the members run Type_NONE=1 through Type_Boolean=5, and no member
    ''' equals 0.
    ''' </summary>
    Friend Enum FunctionLimitGridDataTypeEnum As Integer
        Type_NONE = 1
        Type_EnableDisable
        Type_ColorAndBlack
        Type_EnableAddressManualInput
        Type_Boolean
    End Enum
#End Region

#Region "非公開メンバ変数"
    'Add by V4.0 START
    'Add by V4.0 END

#End Region

#Region "Private Function"

    'V4.0 START
    ''' <summary>
    ''' AppOption.xmlのPathを取得する
    ''' </summary>
    ''' <returns>AppOption.xmlのPath</returns>
    ''' <remarks></remarks>
    Private Function GetAppOptionPath() As String
        ' The three format strings are chained: LocalApplicationData + \DRADEVIO, then + \PSDA,
        ' then + \Systemdata\AppOption.xml.
        Const s_FormatAppOptionPath = "{0}\Systemdata\AppOption.xml"
        Const s_FormatDradeVioFolder = "{0}\DRADEVIO"
        Const s_FormatPsdaFolder = "{0}\PSDA"

        Dim exePath As String = Application.StartupPath
        Dim userPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

        Dim out_Path As String = ""
        Dim appOptionPath As String = ""
        ' Only the DRADEVIO and PSDA folders are created when missing; neither the Systemdata
        ' folder nor the file is created here, so callers get a path that may not exist yet.
        out_Path = String.Format(s_FormatDradeVioFolder, userPath)
        If (Not System.IO.Directory.Exists(out_Path)) Then
            System.IO.Directory.CreateDirectory(out_Path)
        End If
        out_Path = String.Format(s_FormatPsdaFolder, out_Path)
        If (Not System.IO.Directory.Exists(out_Path)) Then
            System.IO.Directory.CreateDirectory(out_Path)
        End If

        appOptionPath = out_Path

        Return String.Format(s_FormatAppOptionPath, appOptionPath)
    End Function

    ''' <summary>
    ''' ICカードタイプ単一以外、拡張認証機器しか確認できない
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsICCardReadEnable() As Boolean
        ' The two lists gather one value per target device of that card type, so the values can be
        ' compared across devices further down.
        Dim felicaPrivateList As New ArrayList
        Dim hidIClassList As New ArrayList

        ' ExtraCardType_117(任意の拡張認証機器)で選択した場合、ICカードタイプ単一以外、拡張認証機器しか見なさい
        If "ExtraCardType_117".Equals(m_SelectedICCardType) Then
            Return True
        End If

        ' 拡張認証利用可能の機器が一台もない場合、widzardを起動しばない
        If Not m_AuthDeviceController.AuthPluginList().Count > 0 Then
            Return False
        End If

        ' 対象機器のICカードタイプが隠せてのgarbageデータをフィルター
        Dim dev_ As v3.DataObjectV30B.CDevice
        ' FelicaPrivate devices add their LoadableDriverData and HidIClass devices add their
        ' IdLength; devices of other types add nothing.
        For Each dev_ In m_TargetDeviceList
            If dev_.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsFelicaPrivate Then
                felicaPrivateList.Add(dev_.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData)
            End If

            If dev_.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHidIClass Then
                hidIClassList.Add(dev_.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass.IdLength)
            End If
        Next


        ' ICカードタイプ単一以外、拡張認証機器しか確認できない
        ' ①拡張認証機器がOMNIKEY 5427CK (AU-205H)という機器であれば、渡す
        If m_AppOption.PluginName = "OMNIKEY 5427CK (AU-205H)" OrElse "OMNIKEY 5427CK (AU-205H)".Equals(m_AuthDeviceController.SelectedPluginID) Then
            Return True
        End If

        ' ②ICカードタイプの単一ではなく、全部のSDの設定値を同じことでなければ、Errorを利用者へ渡す
        If m_SelectedICCardType.Equals("FelicaPrivate") Then
            If felicaPrivateList.Count > 0 Then
                ' 隠せてのgarbageデータの反映はできないため
                If felicaPrivateList.Item(0).ToString.Length <= 0 Then
                    Return False
                End If
            End If

            ' Each entry is compared with entry 0. For example, values "A","A","B" fail at i=2 and
            ' return False. An empty list never enters the loop and falls through to True.
            For i As Integer = 0 To felicaPrivateList.Count - 1 Step 1
                If felicaPrivateList.Item(0).ToString <> felicaPrivateList.Item(i).ToString Then
                    Return False
                End If
            Next
        End If

        ' Same rule as the FelicaPrivate branch, applied to HidIClass IdLength values.
        If m_SelectedICCardType.Equals("HidIClass") Then
            If hidIClassList.Count > 0 Then
                ' 隠せてのgarbageデータの反映はできないため
                If hidIClassList.Item(0).ToString.Length <= 0 Then
                    Return False
                End If
            End If

            For i As Integer = 0 To hidIClassList.Count - 1 Step 1
                If hidIClassList.Item(0).ToString <> hidIClassList.Item(i).ToString Then
                    Return False
                End If
            Next
        End If

        Return True
    End Function
    'V4.0 END


    ''' <summary>
    ''' 同期するトラック番号CheckBoxのChengedイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkSynchronizedTrack_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSynchronizedTrack.CheckedChanged
        ' Changes made while the checkbox is disabled leave cmbTracks as it is.
        If Not chkSynchronizedTrack.Enabled Then
            Return
        End If

        If chkSynchronizedTrack.Checked Then
            cmbTracks.Enabled = True
        Else
            cmbTracks.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 同期するトラック番号CheckBoxのStateChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkSynchronizedTrack_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSynchronizedTrack.CheckStateChanged
        If Not chkSynchronizedTrack.Enabled Then
            Return
        End If

        ' The indeterminate state (devices with mixed settings) is drawn in the shadow colour, and
        ' both definite states use normal menu text.
        If chkSynchronizedTrack.CheckState <> CheckState.Indeterminate Then
            chkSynchronizedTrack.ForeColor = SystemColors.MenuText
        Else
            chkSynchronizedTrack.ForeColor = SystemColors.ButtonShadow
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this runs on DropDownClosed. When devices are mixed, a choice in row 10
    ''' gates rows 11 and 12. When all devices are Eagle, the same rule uses rows 9, 10 and 11, one
    ''' lower, matching the Eagle tag table below, which lacks EnableMobilePrint. Index 0 makes both
    ''' rows editable and black; any other index makes them read-only and gray.
    ''' </summary>
    Private Sub dataGridViewComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim dgvcbb As System.Windows.Forms.DataGridViewComboBoxEditingControl
        dgvcbb = CType(sender, System.Windows.Forms.DataGridViewComboBoxEditingControl)

        If Not m_IsAllDeviceEagle Then
            If Me.dgvFunctionLimit.CurrentRow.Index = 10 Then
                If dgvcbb.SelectedIndex = 0 Then
                    Me.dgvFunctionLimit.Rows(11).ReadOnly = False
                    Me.dgvFunctionLimit.Rows(11).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                    Me.dgvFunctionLimit.Rows(11).Cells(0).Style.SelectionForeColor = System.Drawing.Color.Black
                    Me.dgvFunctionLimit.Rows(12).ReadOnly = False
                    Me.dgvFunctionLimit.Rows(12).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                    Me.dgvFunctionLimit.Rows(12).Cells(0).Style.SelectionForeColor = System.Drawing.Color.Black
                Else
                    Me.dgvFunctionLimit.Rows(11).ReadOnly = True
                    Me.dgvFunctionLimit.Rows(11).DefaultCellStyle.ForeColor = System.Drawing.Color.Gray
                    Me.dgvFunctionLimit.Rows(11).Cells(0).Style.SelectionForeColor = System.Drawing.Color.Gray
                    Me.dgvFunctionLimit.Rows(12).ReadOnly = True
                    Me.dgvFunctionLimit.Rows(12).DefaultCellStyle.ForeColor = System.Drawing.Color.Gray
                    Me.dgvFunctionLimit.Rows(12).Cells(0).Style.SelectionForeColor = System.Drawing.Color.Gray
                End If
            End If
        Else
            If Me.dgvFunctionLimit.CurrentRow.Index = 9 Then
                If dgvcbb.SelectedIndex = 0 Then
                    Me.dgvFunctionLimit.Rows(10).ReadOnly = False
                    Me.dgvFunctionLimit.Rows(10).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                    Me.dgvFunctionLimit.Rows(10).Cells(0).Style.SelectionForeColor = System.Drawing.Color.Black
                    Me.dgvFunctionLimit.Rows(11).ReadOnly = False
                    Me.dgvFunctionLimit.Rows(11).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                    Me.dgvFunctionLimit.Rows(11).Cells(0).Style.SelectionForeColor = System.Drawing.Color.Black
                Else
                    Me.dgvFunctionLimit.Rows(10).ReadOnly = True
                    Me.dgvFunctionLimit.Rows(10).DefaultCellStyle.ForeColor = System.Drawing.Color.Gray
                    Me.dgvFunctionLimit.Rows(10).Cells(0).Style.SelectionForeColor = System.Drawing.Color.Gray
                    Me.dgvFunctionLimit.Rows(11).ReadOnly = True
                    Me.dgvFunctionLimit.Rows(11).DefaultCellStyle.ForeColor = System.Drawing.Color.Gray
                    Me.dgvFunctionLimit.Rows(11).Cells(0).Style.SelectionForeColor = System.Drawing.Color.Gray
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only a combo-box editor in the colInst column gets the DropDownClosed handler.
    ''' </summary>
    Private Sub dgvFunctionLimit_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvFunctionLimit.EditingControlShowing
        If TypeOf (e.Control) Is System.Windows.Forms.DataGridViewComboBoxEditingControl Then
            Dim dgv As System.Windows.Forms.DataGridView = _
            DirectCast(sender, System.Windows.Forms.DataGridView)

            If dgv.CurrentCell.OwningColumn.Name = "colInst" Then
                dataGridViewComboBox = _
                DirectCast(e.Control, System.Windows.Forms.DataGridViewComboBoxEditingControl)

                AddHandler dataGridViewComboBox.DropDownClosed, _
                AddressOf dataGridViewComboBox_SelectedIndexChanged
            End If
        End If
        ' The handler detaches itself after the first editing control is shown, whatever its type
        ' or column, so later edits never attach DropDownClosed a second time.
        RemoveHandler dgvFunctionLimit.EditingControlShowing, AddressOf dgvFunctionLimit_EditingControlShowing
    End Sub


    ''' <summary>
    ''' Stops at the first non-Eagle device and sets the flag to False. An empty device collection
    ''' leaves the flag True.
    ''' </summary>
    Private Sub IsAllDeviceEagle()
        For Each data As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            If v3.DataObjectV30B.CDevice.IsEagleDevice(data.SysObjectId) Then
            Else
                m_IsAllDeviceEagle = False
                Exit Sub
            End If
        Next
        m_IsAllDeviceEagle = True
    End Sub
    ' V4.0
    Private Sub setFunctionLimitTag2IndexTable()
        ' Both layouts map copy through auth-device and USB-to-box to the same indices, 2 to 11,
        ' with 8 unused. Mixed devices add EnableMobilePrint at 12, pushing web browser and upload
        ' to 13 and 14 and download to the constant. The Eagle layout drops it and shifts those
        ' three to 12, 13 and 14.
        If Not m_IsAllDeviceEagle Then
            m_FunctionLimitTag2IndexTable = New Dictionary(Of String, Integer)
            m_FunctionLimitTag2IndexTable("EnableCopy") = 2
            m_FunctionLimitTag2IndexTable("EnableScan") = 3
            m_FunctionLimitTag2IndexTable("EnableFaxSend") = 4
            m_FunctionLimitTag2IndexTable("EnableBox") = 5
            m_FunctionLimitTag2IndexTable("EnablePrint") = 6
            m_FunctionLimitTag2IndexTable("EnablePrintSend") = 7
            m_FunctionLimitTag2IndexTable("EnableScanToUSBSend") = 9
            m_FunctionLimitTag2IndexTable("EnableAuthDevice") = 10
            m_FunctionLimitTag2IndexTable("EnableUSBtoBox") = 11
            m_FunctionLimitTag2IndexTable("EnableMobilePrint") = 12
            m_FunctionLimitTag2IndexTable("EnableWebBrowser") = 13
            m_FunctionLimitTag2IndexTable("EnableFileUpload") = 14
            m_FunctionLimitTag2IndexTable("EnableFileDownload") = FUNCLIMIT_IDX_enableFileDownload

            m_FunctionLimitType2NameList = New System.Collections.Specialized.StringCollection()
            m_FunctionLimitType2NameList.Add("EnableCopy")
            m_FunctionLimitType2NameList.Add("EnableScan")
            m_FunctionLimitType2NameList.Add("EnableFaxSend")
            m_FunctionLimitType2NameList.Add("EnablePrintSend")
            m_FunctionLimitType2NameList.Add("EnablePrint")
        Else
            m_FunctionLimitTag2IndexTable = New Dictionary(Of String, Integer)
            m_FunctionLimitTag2IndexTable("EnableCopy") = 2
            m_FunctionLimitTag2IndexTable("EnableScan") = 3
            m_FunctionLimitTag2IndexTable("EnableFaxSend") = 4
            m_FunctionLimitTag2IndexTable("EnableBox") = 5
            m_FunctionLimitTag2IndexTable("EnablePrint") = 6
            m_FunctionLimitTag2IndexTable("EnablePrintSend") = 7
            m_FunctionLimitTag2IndexTable("EnableScanToUSBSend") = 9
            m_FunctionLimitTag2IndexTable("EnableAuthDevice") = 10
            m_FunctionLimitTag2IndexTable("EnableUSBtoBox") = 11
            m_FunctionLimitTag2IndexTable("EnableWebBrowser") = 12
            m_FunctionLimitTag2IndexTable("EnableFileUpload") = 13
            m_FunctionLimitTag2IndexTable("EnableFileDownload") = 14
            'V4.0.0.0-51
            m_FunctionLimitType2NameList = New System.Collections.Specialized.StringCollection()
            m_FunctionLimitType2NameList.Add("EnableCopy")
            m_FunctionLimitType2NameList.Add("EnableScan")
            m_FunctionLimitType2NameList.Add("EnableFaxSend")
            m_FunctionLimitType2NameList.Add("EnablePrintSend")
            m_FunctionLimitType2NameList.Add("EnablePrint")
        End If
    End Sub

#End Region

#Region "Event Handler"

    Private Sub chkEmpowermentEditAdminType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEmpowermentEditAdminType.CheckedChanged
        ' The checkbox does nothing itself and hands all control-enabling decisions to
        ' SetControlEnable.
        Me.SetControlEnable()
    End Sub

#End Region
End Class
End Namespace
