' The user editor of the plug-ins that share it, each compiling it with its constant defined: its device data (MfpData) and library.
#If IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#ElseIf IOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
#ElseIf AMRPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
#ElseIf GARTALIA Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
#ElseIf MITALIOPLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
#ElseIf ICARUSPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
#ElseIf PELMEDOR Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
#ElseIf GSMIOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
#ElseIf IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#End If
' The V6 and V7 users (176, 174, 171, 170, 035) hold their copy, scan, fax, print and PC send permissions in three ways.
#Const V6FAMILY = IT5PH42PLUGIN OrElse IT5PH33PLUGIN OrElse ICARUSPH10PLUGIN OrElse PELMEDOR OrElse DENEBRENNEVOPH10PLUGIN

Namespace GUI.Setting.Authentication.User
    ''' <summary>
    ''' The user editor: the user's name, password, mail address, account track and permitted
    ''' functions, through the parts' own controls. For several users at once (single mode off) the
    ''' name is neither shown nor edited, and a field the users differ in is edited once its Edit box is ticked:
    ''' the controls leave in EditState what the page moves to each user. OK keeps the edit in
    ''' EditUserInfo.
    ''' </summary>
    Public Class FEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblUserName As New Label With {.Name = "lblUserName", .Left = 12, .Top = 16, .AutoSize = True}
        ''' <summary>
        ''' This box is enabled only in single mode. The EditUserInfo setter and OK also skip the
        ''' name when several users are edited, so each user keeps their own name.
        ''' </summary>
        Friend txtUserName As New TextBox With {.Name = "txtUserName", .Left = 224, .Top = 12, .Width = 364}
        Friend uctlPassword As New UserControl.UCtlInputText With {.Name = "uctlPassword", .Left = 12, .Top = 44, .Width = 576, .PasswordChar = "*"c}
        Friend uctlMailAddress As New UserControl.UCtlInputText With {.Name = "uctlMailAddress", .Left = 12, .Top = 72, .Width = 576}
        ''' <summary>
        ''' The choices are filled from TrackInfoCollection each time EditUserInfo is assigned.
        ''' </summary>
        Friend uctlTrack As New UserControl.UCtlListSelect With {.Name = "uctlTrack", .Left = 12, .Top = 100, .Width = 576}
        Friend lblFunction As New Label With {.Name = "lblFunction", .Left = 12, .Top = 132, .AutoSize = True}
        Friend uctlFunction As New UserControl.UCtlCheckList With {.Name = "uctlFunction", .Left = 224, .Top = 132, .Width = 364, .Height = 124}
        ''' <summary>
        ''' This button has no DialogResult of its own. The Click handler first writes the controls
        ''' back into EditUserInfo and only then closes the form.
        ''' </summary>
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 404, .Top = 268, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 500, .Top = 268, .Width = 88, .DialogResult = DialogResult.Cancel}
#If V6FAMILY Then
        ' The permissions their pages list and move (all, black and white only, none), as the track editor's.
        Friend uctlCopy As New UserControl.UCtlListSelect With {.Name = "uctlCopy", .Left = 12, .Top = 264, .Width = 576}
        Friend uctlScan As New UserControl.UCtlListSelect With {.Name = "uctlScan", .Left = 12, .Top = 290, .Width = 576}
        Friend uctlFax As New UserControl.UCtlListSelect With {.Name = "uctlFax", .Left = 12, .Top = 316, .Width = 576}
        Friend uctlPrint As New UserControl.UCtlListSelect With {.Name = "uctlPrint", .Left = 12, .Top = 342, .Width = 576}
        Friend uctlPrintSend As New UserControl.UCtlListSelect With {.Name = "uctlPrintSend", .Left = 12, .Top = 368, .Width = 576}
        ''' <summary>
        ''' These are the edit states of the five lists above. The EditState setter replaces them
        ''' with the shared ones when several users are edited.
        ''' </summary>
        Private myCopy2, myScan2, myFax2, myPrint2, myPrintSend2 As New Parameter.CComboBox
#End If
        ''' <summary>
        ''' OK writes the edits into this user, and the EditUserInfo getter returns it.
        ''' </summary>
        Private myEditUserInfo As MfpData.Device.UserAuth.CUserInfo
        Private mySingle As Boolean
        ' The fields' edit states: EditState's when several users are edited, else each field is the user's own.
        Private myPassword, myMailAddress As New Parameter.CTextBox
        ''' <summary>
        ''' These default instances serve a single user. When EditState is assigned, the shared
        ''' states replace them.
        ''' </summary>
        Private myTrack As New Parameter.CComboBox
        Private myColor, myBw, myCopy, myScan, myFax, myBox, myPrint As New Parameter.CCheckBox

        Public Property ListIndex() As Integer
        Public Property TrackInfoCollection() As MfpData.Device.UserAuth.CTrackInfoCollection
        Public Property OriginalUserInfo() As MfpData.Device.UserAuth.CUserInfo
        Public Property UserBoxCount() As Integer
#If Not IT5PH33PLUGIN Then
        ' Plug-in 174 edits one user at a time (its part holds no CUserEditState).
        Private myEditState As Parameter.CUserEditState

        ''' <summary>
        ''' Assign this before EditUserInfo. The EditUserInfo setter hands the current state objects
        ''' to the controls, and OK passes whatever objects the fields hold at that moment.
        ''' Assigning it later would make OK read different states from the ones the controls were
        ''' filled with.
        ''' </summary>
        Public Property EditState() As Parameter.CUserEditState
            Get
                Return myEditState
            End Get
            Set(ByVal value As Parameter.CUserEditState)
                myEditState = value
                ' Each field takes the matching member of the new state, so later SetData and
                ' GetData calls work on the EditState's objects.
                myPassword = value.PasswordText
                myMailAddress = value.MailAddressText
                myTrack = value.TrackCombo
                myColor = value.ColorEnabledCheck
                myBw = value.BwEnabledCheck
                myCopy = value.CopyEnabledCheck
                myScan = value.ScanEnabledCheck
                myFax = value.FaxEnabledCheck
                myBox = value.BoxEnabledCheck
                myPrint = value.PrintEnabledCheck
#If V6FAMILY Then
                ' In the V6 family the five list states also come from the EditState, next to the
                ' check box states above.
                myCopy2 = value.CopyEnabledCheck2
                myScan2 = value.ScanEnabledCheck2
                myFax2 = value.FaxEnabledCheck2
                myPrint2 = value.PrintEnabledCheck2
                myPrintSend2 = value.PrintSendEnabledCheck2
#End If
            End Set
        End Property
#End If

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _Single As Boolean)
            mySingle = _Single
            Me.Name = "FEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(600, 308)
            Me.Controls.AddRange(New Control() {lblUserName, txtUserName, uctlPassword, uctlMailAddress, uctlTrack, lblFunction, uctlFunction, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            ' With several users the name stays visible but cannot be typed into, and it is never
            ' filled or read.
            txtUserName.Enabled = _Single
            CFormUtility.SetControlStyle(Me, ToolTip1)
            ' The three composite controls are styled one by one, in addition to the form as a
            ' whole.
            For Each uctl As Control In New Control() {uctlPassword, uctlMailAddress, uctlTrack}
                CFormUtility.SetControlStyle(uctl, ToolTip1)
            Next
            uctlPassword.LabelTitle = CResource.GetResource("GUI.Setting.Authentication.User.FEdit.lblPassword", "", "")
            uctlMailAddress.LabelTitle = CResource.GetResource("GUI.Setting.Authentication.User.FEdit.lblMailAddress", "", "")
            uctlTrack.LabelTitle = CResource.GetResource("GUI.Setting.Authentication.User.FEdit.lblTrack", "", "")
            ' The boxes take the lengths of the plug-in's definitions of the items, not the designer's placeholder.
            uctlPassword.InitControl(Define.Validater.DefAuth_AuthUserSetting.Password, GUI.UserComponent.PsaInputText.ControlType.Text, Nothing, ToolTip1)
            uctlMailAddress.InitControl(Define.Validater.DefAuth_AuthUserSetting.Address, GUI.UserComponent.PsaInputText.ControlType.Text, Nothing, ToolTip1)
            uctlPassword.LabelSupplement = ""
            uctlMailAddress.LabelSupplement = ""
#If V6FAMILY Then
            ' The five lists start at top 264 and go down in steps of 26, to 368. The form
            ' therefore grows from 308 to 444 in height, and both buttons move from 268 down to
            ' 404, below the last list.
            Me.ClientSize = New Drawing.Size(600, 444)
            btnOK_Acs.Top = 404
            btnCancel_Acs.Top = 404
            Me.Controls.AddRange(New Control() {uctlCopy, uctlScan, uctlFax, uctlPrint, uctlPrintSend})
            ' Copy, scan, print and PC send get three choices each. Fax gets only "All" and "Off",
            ' with no black-only choice. InitList comes from the track editor, so both editors use
            ' the same lists.
            Dim strAll() As String = {"All", "BlackOnly", "Off"}
            Track.FEdit.InitList(uctlCopy, ToolTip1, "lblCopy", strAll)
            Track.FEdit.InitList(uctlScan, ToolTip1, "lblScan", strAll)
            Track.FEdit.InitList(uctlFax, ToolTip1, "lblFax", "All", "Off")
            Track.FEdit.InitList(uctlPrint, ToolTip1, "lblPrint", strAll)
            Track.FEdit.InitList(uctlPrintSend, ToolTip1, "lblPrintSend", strAll)
#End If
        End Sub

        ''' <summary>
        ''' Assign TrackInfoCollection and, when several users are edited, EditState before this
        ''' property, because the setter reads both at once to fill the controls.
        ''' </summary>
        Public Property EditUserInfo() As MfpData.Device.UserAuth.CUserInfo
            Get
                Return myEditUserInfo
            End Get
            Set(ByVal value As MfpData.Device.UserAuth.CUserInfo)
                myEditUserInfo = value
                With value.AuthUserSetting
                    If mySingle Then txtUserName.Text = .UserName
                    uctlPassword.SetData(.Password, myPassword)
                    uctlMailAddress.SetData(.Address, myMailAddress)
                    ' The track list is refilled before the user's track name is set on it, so the
                    ' name is applied against the current track entries.
                    uctlTrack.InitCombo(TrackInfoCollection)
                    uctlTrack.SetData(.TrackName, myTrack)
                    ' BeginUpdate and EndUpdate wrap all the item settings of the check list. In
                    ' the V6 family the list holds only colour, black-and-white and box, so
                    ' EndUpdate comes right after the box item.
                    uctlFunction.BeginUpdate()
                    uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_ColorPrint, .ColorPrint.IsPrint, myColor)
                    uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_BwPrint, .BwPrint.IsPrint, myBw)
#If V6FAMILY Then
                    uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_Box, .FunctionLimit.IsEnableBox, myBox)
                    uctlFunction.EndUpdate()
                    ' These V6 permissions are not true/false values. They go into the separate
                    ' list controls as one of the choices set up in the constructor.
                    uctlCopy.SetData(.FunctionLimit.EnableCopy2, myCopy2)
                    uctlScan.SetData(.FunctionLimit.EnableScan2, myScan2)
                    uctlFax.SetData(.FunctionLimit.EnableFaxSend2, myFax2)
                    uctlPrint.SetData(.FunctionLimit.EnablePrint2, myPrint2)
                    uctlPrintSend.SetData(.FunctionLimit.EnablePrintSend2, myPrintSend2)
#Else
                    ' Outside the V6 family, copy, scan, fax send, box and print are each a single
                    ' true-or-false item in the check list.
                    uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_Copy, .FunctionLimit.IsEnableCopy, myCopy)
                    uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_Scan, .FunctionLimit.IsEnableScan, myScan)
                    uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_FaxSend, .FunctionLimit.IsEnableFaxSend, myFax)
                    uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_Box, .FunctionLimit.IsEnableBox, myBox)
                    uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_Print, .FunctionLimit.IsEnablePrint, myPrint)
                    uctlFunction.EndUpdate()
#End If
                End With
            End Set
        End Property

        ''' <summary>
        ''' This is the reverse of the EditUserInfo setter. Each GetData receives the same state
        ''' object its SetData received, so for several users the states again decide which fields
        ''' change. No values are checked here, and the form always closes with OK.
        ''' </summary>
        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            With myEditUserInfo.AuthUserSetting
                If mySingle Then .UserName = txtUserName.Text
                uctlPassword.GetData(.Password, myPassword)
                uctlMailAddress.GetData(.Address, myMailAddress)
                uctlTrack.GetData(.TrackName, myTrack)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_ColorPrint, .ColorPrint.IsPrint, myColor)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_BwPrint, .BwPrint.IsPrint, myBw)
#If V6FAMILY Then
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_Box, .FunctionLimit.IsEnableBox, myBox)
                uctlCopy.GetData(.FunctionLimit.EnableCopy2, myCopy2)
                uctlScan.GetData(.FunctionLimit.EnableScan2, myScan2)
                uctlFax.GetData(.FunctionLimit.EnableFaxSend2, myFax2)
                uctlPrint.GetData(.FunctionLimit.EnablePrint2, myPrint2)
                uctlPrintSend.GetData(.FunctionLimit.EnablePrintSend2, myPrintSend2)
#Else
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_Copy, .FunctionLimit.IsEnableCopy, myCopy)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_Scan, .FunctionLimit.IsEnableScan, myScan)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_FaxSend, .FunctionLimit.IsEnableFaxSend, myFax)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_Box, .FunctionLimit.IsEnableBox, myBox)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_Print, .FunctionLimit.IsEnablePrint, myPrint)
#End If
            End With
            ' The caller reads the edited user through EditUserInfo after the dialog returns OK.
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
