' Plug-ins 174, 172, 037, 001, 038, 169, 176, 171, 170 and 035 compile this file too, each with its constant defined: their device data are V6.7's, V4.0's, V4.0.1's, V4.1's, V4.2's, V3.4.5's, V6.1.3's, V6.5's, V6.2's and V7.1's (MfpData).
#If IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#ElseIf IOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
#ElseIf MITALIOPLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
#ElseIf IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
#ElseIf AMRPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
#ElseIf ICARUSPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
#ElseIf GARTALIA Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
#ElseIf PELMEDOR Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
#ElseIf GSMIOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#End If
' The V6 and V7 tracks (176, 171, 170, 035) hold more: account stop, custom patterns, function permissions.
#Const V6FAMILY = IT5PH42PLUGIN OrElse ICARUSPH10PLUGIN OrElse PELMEDOR OrElse DENEBRENNEVOPH10PLUGIN

Namespace GUI.Setting.Authentication.Track
    ''' <summary>
    ''' The account-track editor: the track's ID and name, password, track information, permitted
    ''' functions (colour and black-and-white print, colour send), its output limits with the
    ''' counter clear, and its box limit, through the parts' own controls. For several tracks at
    ''' once (single mode off) the ID and name are neither shown nor edited, and a field the tracks differ in is
    ''' edited once its Edit box is ticked: the controls leave in EditState what the page moves to
    ''' each track. OK keeps the edit in EditTrackInfo.
    ''' </summary>
    Public Class FEdit
        Inherits Form

        ''' <summary>
        ''' The tooltip is shared by the form, each input control, the limit controls and every
        ''' function list through InitList.
        ''' </summary>
        Friend ToolTip1 As New ToolTip
        Friend lblTrackID As New Label With {.Name = "lblTrackID", .Left = 12, .Top = 16, .AutoSize = True}
        ''' <summary>
        ''' The ID and name boxes are enabled, filled and read back only in single mode. When
        ''' several tracks are edited, each keeps its own ID and name.
        ''' </summary>
        Friend txtTrackID As New TextBox With {.Name = "txtTrackID", .Left = 128, .Top = 12, .Width = 220}
        Friend lblTrackName As New Label With {.Name = "lblTrackName", .Left = 12, .Top = 44, .AutoSize = True}
        Friend txtTrackName As New TextBox With {.Name = "txtTrackName", .Left = 128, .Top = 40, .Width = 220}
        ''' <summary>
        ''' The password is masked with * in its input control.
        ''' </summary>
        Friend uctlPassword As New UserControl.UCtlInputText With {.Name = "uctlPassword", .Left = 12, .Top = 68, .Width = 480, .PasswordChar = "*"c}
        Friend uctlTrackInfo As New UserControl.UCtlInputText With {.Name = "uctlTrackInfo", .Left = 12, .Top = 96, .Width = 480}
        Friend lblFunction As New Label With {.Name = "lblFunction", .Left = 12, .Top = 128, .AutoSize = True}
        ''' <summary>
        ''' The check list holds the colour print, black-and-white print and colour send rows;
        ''' plug-in 038 adds AccountStop.
        ''' </summary>
        Friend uctlFunction As New UserControl.UCtlCheckList With {.Name = "uctlFunction", .Left = 128, .Top = 128, .Width = 364, .Height = 64}
#If Not IT5PH33PLUGIN Then
        ' Plug-in 174's part holds no limit controls for its V6.7 tracks.
        Friend uctlLimit As New UserControl.UCtlLimitSettingAll With {.Name = "uctlLimit", .Left = 12, .Top = 200}
        ''' <summary>
        ''' The box limit's InitControl runs in OnLoad, not here, because it needs TrackBoxCount,
        ''' which is set after construction.
        ''' </summary>
        Friend uctlBoxLimit As New UserControl.UCtlLimitSettingNum With {.Name = "uctlBoxLimit", .Left = 12, .Top = 364}
#End If
#If V6FAMILY Then
        ' The account stop and the custom patterns' switches; the functions' permissions (all, black and white only, none) and the custom patterns.
        Friend uctlSetting As New UserControl.UCtlCheckList With {.Name = "uctlSetting", .Left = 600, .Top = 12, .Width = 480, .Height = 64}
        ''' <summary>
        ''' Each of these lists is filled by InitList in the constructor, either with the permission
        ''' values or with the pattern values.
        ''' </summary>
        Friend uctlCopy As New UserControl.UCtlListSelect With {.Name = "uctlCopy", .Left = 600, .Top = 84, .Width = 576}
        Friend uctlScan As New UserControl.UCtlListSelect With {.Name = "uctlScan", .Left = 600, .Top = 110, .Width = 576}
        Friend uctlFax As New UserControl.UCtlListSelect With {.Name = "uctlFax", .Left = 600, .Top = 136, .Width = 576}
        Friend uctlPrint As New UserControl.UCtlListSelect With {.Name = "uctlPrint", .Left = 600, .Top = 162, .Width = 576}
        Friend uctlPrintSend As New UserControl.UCtlListSelect With {.Name = "uctlPrintSend", .Left = 600, .Top = 188, .Width = 576}
        Friend uctlCopyPattern As New UserControl.UCtlListSelect With {.Name = "uctlCopyPattern", .Left = 600, .Top = 214, .Width = 576}
        Friend uctlScanPattern As New UserControl.UCtlListSelect With {.Name = "uctlScanPattern", .Left = 600, .Top = 240, .Width = 576}
        ''' <summary>
        ''' The device is kept only for the V6 and V7 limit controls, which read the user-and-track
        ''' setting and the mono flag from it in OnLoad.
        ''' </summary>
        Private myDeviceInfo As MfpData.CDevice
#End If
        ''' <summary>
        ''' OK has no DialogResult of its own. It closes only after btnOK_Acs_Click has written
        ''' every field back.
        ''' </summary>
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 388, .Top = 444, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 484, .Top = 444, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myEditTrackInfo As MfpData.Device.UserAuth.CTrackInfo
        ''' <summary>
        ''' Single mode decides whether the ID and name are shown, enabled and written back.
        ''' </summary>
        Private mySingle As Boolean
        ' The fields' edit states: the page's when several tracks are edited, else each field is the track's own.
        Private myEditState As New Parameter.CTrackEditState

        Public Property ListIndex() As Integer
        ''' <summary>
        ''' OnLoad reads the original track for the limit and box-limit controls, so the caller must
        ''' set it before showing the form in every build but 174.
        ''' </summary>
        Public Property OriginalTrackInfo() As MfpData.Device.UserAuth.CTrackInfo
        ''' <summary>
        ''' TrackBoxCount is passed to both InitControl and SetData of the box limit.
        ''' </summary>
        Public Property TrackBoxCount() As Integer

        ''' <summary>
        ''' The page may replace the default state before the form loads. Every SetData and GetData
        ''' then passes this object's matching field, so the page reads the edit state back from the
        ''' object it handed over.
        ''' </summary>
        Public Property EditState() As Parameter.CTrackEditState
            Get
                Return myEditState
            End Get
            Set(ByVal value As Parameter.CTrackEditState)
                myEditState = value
            End Set
        End Property

        ''' <summary>
        ''' The base layout is 584 by 480. V6 and V7 builds widen it to 1188 and move OK and Cancel
        ''' right, so the second column at Left 600 fits beside the first.
        ''' </summary>
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _Single As Boolean)
            mySingle = _Single
            Me.Name = "FEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(584, 480)
            Me.Controls.AddRange(New Control() {lblTrackID, txtTrackID, lblTrackName, txtTrackName, uctlPassword, uctlTrackInfo, lblFunction, uctlFunction, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            ' With several tracks, the ID and name stay disabled and empty.
            txtTrackID.Enabled = _Single
            txtTrackName.Enabled = _Single
            CFormUtility.SetControlStyle(Me, ToolTip1)
            ' The two input controls are also styled on their own, with the form's tooltip.
            For Each uctl As Control In New Control() {uctlPassword, uctlTrackInfo}
                CFormUtility.SetControlStyle(uctl, ToolTip1)
            Next
#If Not IT5PH33PLUGIN Then
            ' The limit controls are added to the form only in builds that declare them, after the
            ' base controls.
            Me.Controls.AddRange(New Control() {uctlLimit, uctlBoxLimit})
            uctlLimit.InitControl(New Define.Objects.Auth.CTrackSetting, ToolTip1)
            With uctlLimit
                For Each uctl As Control In New Control() {uctlLimit, uctlBoxLimit, .ControlTotalSetting, .ControlColorSetting, .ControlBwSetting, uctlBoxLimit.ControlBoxSetting}
                    CFormUtility.SetControlStyle(uctl, ToolTip1)
                Next
                ' Each title is fetched through GetText, so lblTotal resolves to the resource
                ' GUI.Setting.Authentication.Track.FEdit.lblTotal.
                .ControlTotalSetting.TitleLabel = GetText("lblTotal")
                .ControlColorSetting.TitleLabel = GetText("lblColor")
                .ControlBwSetting.TitleLabel = GetText("lblBw")
                ' The colour and black-and-white rows, hidden by the control's designer, as the page lists both limits.
                .ControlColorSetting.Visible = True
                .ControlBwSetting.Visible = True
            End With
#End If
#If V6FAMILY Then
            myDeviceInfo = _DeviceInfo
            Me.ClientSize = New Drawing.Size(1188, 480)
            btnOK_Acs.Left = 996
            btnCancel_Acs.Left = 1092
            Me.Controls.AddRange(New Control() {uctlSetting, uctlCopy, uctlScan, uctlFax, uctlPrint, uctlPrintSend, uctlCopyPattern, uctlScanPattern})
            ' Copy, scan, print and print-send offer All, BlackOnly and Off; fax offers only All
            ' and Off. Both pattern lists offer the same six values.
            Dim strAll() As String = {"All", "BlackOnly", "Off"}
            Dim strPattern() As String = {"Full", "Standard", "Basic", "Custom1", "Custom2", "Custom3"}
            InitList(uctlCopy, ToolTip1, "lblCopy", strAll)
            InitList(uctlScan, ToolTip1, "lblScan", strAll)
            InitList(uctlFax, ToolTip1, "lblFax", "All", "Off")
            InitList(uctlPrint, ToolTip1, "lblPrint", strAll)
            InitList(uctlPrintSend, ToolTip1, "lblPrintSend", strAll)
            InitList(uctlCopyPattern, ToolTip1, "lblCopyPattern", strPattern)
            InitList(uctlScanPattern, ToolTip1, "lblScanPattern", strPattern)
#End If
            ' The titles are set before InitControl.
            uctlPassword.LabelTitle = GetText("lblPassword")
            uctlTrackInfo.LabelTitle = GetText("lblTrackInfo")
            ' The boxes take the lengths of the plug-in's definitions of the items, not the designer's placeholder.
            uctlPassword.InitControl(Define.Validater.DefAuth_TrackSetting.TrackPassword, GUI.UserComponent.PsaInputText.ControlType.Text, Nothing, ToolTip1)
            uctlTrackInfo.InitControl(Define.Validater.DefAuth_TrackSetting.TrackInfo, GUI.UserComponent.PsaInputText.ControlType.Text, Nothing, ToolTip1)
            uctlPassword.LabelSupplement = ""
            uctlTrackInfo.LabelSupplement = ""
        End Sub

        ''' <summary>
        ''' GetText prefixes the form's resource path to the name and passes empty strings for the
        ''' other two arguments.
        ''' </summary>
        Private Shared Function GetText(ByVal strName As String) As String
            Return CResource.GetResource("GUI.Setting.Authentication.Track.FEdit." & strName, "", "")
        End Function

#If V6FAMILY OrElse IT5PH33PLUGIN Then
        ''' <summary>A function's or pattern's list: its values, each shown by its text (the editor's "cmb" and the value); the user editor's function lists too.</summary>
        Friend Shared Sub InitList(ByVal uctl As UserControl.UCtlListSelect, ByVal objToolTip As ToolTip, ByVal strLabel As String, ByVal ParamArray strValues() As String)
            ' Each value becomes an item whose value is the value itself and whose text comes from
            ' the resource "cmb" plus that value. BlackOnly, for example, shows the text of
            ' GUI.Setting.Authentication.Track.FEdit.cmbBlackOnly.
            Dim objList As New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItemCollection
            For Each strValue As String In strValues
                objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(strValue, GetText("cmb" & strValue)))
            Next
            CFormUtility.SetControlStyle(uctl, objToolTip)
            uctl.LabelTitle = GetText(strLabel)
            uctl.InitControl(objToolTip)
            ' DropDownList stops typing, so only the bound values can be picked. DisplayMember and
            ' ValueMember name the item properties used for the text shown and for the value.
            With uctl.cmbData
                .DropDownStyle = ComboBoxStyle.DropDownList
                .DataSource = objList
                .DisplayMember = "DisplayMember"
                .ValueMember = "ValueMember"
            End With
        End Sub

#End If
        Public Property EditTrackInfo() As MfpData.Device.UserAuth.CTrackInfo
            Get
                Return myEditTrackInfo
            End Get
            Set(ByVal value As MfpData.Device.UserAuth.CTrackInfo)
                ' The track is kept even outside single mode. Only the ID and name boxes are
                ' skipped then.
                myEditTrackInfo = value
                If mySingle Then
                    txtTrackID.Text = value.TrackSetting.TrackID
                    txtTrackName.Text = value.TrackSetting.TrackName
                End If
            End Set
        End Property

        ''' <summary>The fields are shown once the page has handed the original and the box count.</summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            ' OnLoad needs EditTrackInfo, EditState, OriginalTrackInfo and TrackBoxCount set
            ' beforehand. The caller sets them between New and ShowDialog.
            With myEditTrackInfo.TrackSetting
                uctlPassword.SetData(.TrackPassword, myEditState.PasswordText)
                uctlTrackInfo.SetData(.TrackInfo, myEditState.TrackInfoText)
                uctlFunction.BeginUpdate()
                ' Each row is keyed by its item name, and the same key must be used in the
                ' matching GetData on OK.
                uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_ColorPrint, .ColorPrint.IsPrint, myEditState.ColorEnabledCheck)
                uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_BwPrint, .BwPrint.IsPrint, myEditState.BwEnabledCheck)
                uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_ColorSend, .ColorSend.IsSend, myEditState.ColorSendEnabledCheck)
#If GARTALIA Then
                ' V4.2's tracks can be stopped; the page moves the account stop too.
                uctlFunction.SetData("AccountStop", .IsAccountStop, myEditState.AccountStopSetting)
#End If
                uctlFunction.EndUpdate()
#If V6FAMILY Then
                uctlSetting.BeginUpdate()
                ' The custom-pattern rows are keyed by their full resource names. The account stop
                ' uses the same AccountStop key as plug-in 038's function list.
                uctlSetting.SetData("AccountStop", .IsAccountStop, myEditState.AccountStopSetting)
                uctlSetting.SetData("GUI.Setting.Authentication.Track.FEdit.chkCopyCustomPattern", .CopyCustomPattern.IsEnable, myEditState.CopyCustomPatternEnable)
                uctlSetting.SetData("GUI.Setting.Authentication.Track.FEdit.chkScanCustomPattern", .ScanCustomPattern.IsEnable, myEditState.ScanCustomPatternEnable)
                uctlSetting.EndUpdate()
                uctlCopy.SetData(.FunctionLimit.EnableCopy2, myEditState.CopyEnabledCheck)
                uctlScan.SetData(.FunctionLimit.EnableScan2, myEditState.ScanEnabledCheck)
                uctlFax.SetData(.FunctionLimit.EnableFaxSend2, myEditState.FaxEnabledCheck)
                uctlPrint.SetData(.FunctionLimit.EnablePrint2, myEditState.PrintEnabledCheck)
                uctlPrintSend.SetData(.FunctionLimit.EnablePrintSend2, myEditState.PrintSendEnabledCheck)
                uctlCopyPattern.SetData(.CopyCustomPattern.CustomPattern, myEditState.CopyCustomPattern)
                uctlScanPattern.SetData(.ScanCustomPattern.CustomPattern, myEditState.ScanCustomPattern)
                ' The V6 and V7 limit controls read the counters as the page does: the total by the machine's colour, the others by the colour management.
                uctlLimit.SetData(myEditTrackInfo.TrackSetting, myEditTrackInfo.TrackCounter, myEditTrackInfo.IsExecuteCounterClear, OriginalTrackInfo.TrackSetting, myEditState.LimitSetting, myEditTrackInfo.IsDisplayValue, myDeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack, myDeviceInfo.IsMonoMachine)
#ElseIf Not IT5PH33PLUGIN Then
                ' Outside the V6 and V7 builds, the limit control takes no user-and-track setting
                ' or mono flag.
                uctlLimit.SetData(myEditTrackInfo.TrackSetting, myEditTrackInfo.TrackCounter, myEditTrackInfo.IsExecuteCounterClear, OriginalTrackInfo.TrackSetting, myEditState.LimitSetting, myEditTrackInfo.IsDisplayValue)
#End If
#If Not IT5PH33PLUGIN Then
                ' The box limit is set up here, now that TrackBoxCount has been handed over,
                ' before its data is set.
                uctlBoxLimit.InitControl(New Define.Objects.Auth.CTrackSetting, TrackBoxCount, ToolTip1)
                uctlBoxLimit.SetData(myEditTrackInfo.TrackSetting, OriginalTrackInfo.TrackSetting, myEditState.BoxLimitSetting, TrackBoxCount)
#End If
            End With
            ' MyBase.OnLoad runs last, so any Load handler sees every field already filled.
            MyBase.OnLoad(e)
        End Sub

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            ' OK writes back in the order OnLoad read. Each GetData stores the control's value
            ' into the track and its edit state into EditState.
            With myEditTrackInfo.TrackSetting
                If mySingle Then
                    .TrackID = txtTrackID.Text
                    .TrackName = txtTrackName.Text
                End If
                uctlPassword.GetData(.TrackPassword, myEditState.PasswordText)
                uctlTrackInfo.GetData(.TrackInfo, myEditState.TrackInfoText)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_ColorPrint, .ColorPrint.IsPrint, myEditState.ColorEnabledCheck)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_BwPrint, .BwPrint.IsPrint, myEditState.BwEnabledCheck)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_ColorSend, .ColorSend.IsSend, myEditState.ColorSendEnabledCheck)
#If GARTALIA Then
                uctlFunction.GetData("AccountStop", .IsAccountStop, myEditState.AccountStopSetting)
#End If
#If V6FAMILY Then
                uctlSetting.GetData("AccountStop", .IsAccountStop, myEditState.AccountStopSetting)
                uctlSetting.GetData("GUI.Setting.Authentication.Track.FEdit.chkCopyCustomPattern", .CopyCustomPattern.IsEnable, myEditState.CopyCustomPatternEnable)
                uctlSetting.GetData("GUI.Setting.Authentication.Track.FEdit.chkScanCustomPattern", .ScanCustomPattern.IsEnable, myEditState.ScanCustomPatternEnable)
                uctlCopy.GetData(.FunctionLimit.EnableCopy2, myEditState.CopyEnabledCheck)
                uctlScan.GetData(.FunctionLimit.EnableScan2, myEditState.ScanEnabledCheck)
                uctlFax.GetData(.FunctionLimit.EnableFaxSend2, myEditState.FaxEnabledCheck)
                uctlPrint.GetData(.FunctionLimit.EnablePrint2, myEditState.PrintEnabledCheck)
                uctlPrintSend.GetData(.FunctionLimit.EnablePrintSend2, myEditState.PrintSendEnabledCheck)
                uctlCopyPattern.GetData(.CopyCustomPattern.CustomPattern, myEditState.CopyCustomPattern)
                uctlScanPattern.GetData(.ScanCustomPattern.CustomPattern, myEditState.ScanCustomPattern)
#End If
#If Not IT5PH33PLUGIN Then
                ' The limit control also writes back whether the counter clear should run.
                uctlLimit.GetData(myEditTrackInfo.TrackSetting, myEditTrackInfo.IsExecuteCounterClear, myEditState.LimitSetting)
                uctlBoxLimit.GetData(myEditTrackInfo.TrackSetting, myEditState.BoxLimitSetting)
#End If
            End With
            ' Setting DialogResult closes the dialog. The caller then reads the edited track
            ' through EditTrackInfo and the states through EditState.
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
