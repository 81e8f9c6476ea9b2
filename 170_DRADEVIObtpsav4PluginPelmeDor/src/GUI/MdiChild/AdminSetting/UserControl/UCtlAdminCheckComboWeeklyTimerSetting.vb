' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its device data is V6.1.3's.
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
#End If

Namespace GUI.MdiChild.AdminSetting.UserControl
    ''' <summary>
    ''' The weekly timer switched on or off, with the power-saving mode the device takes at its OFF
    ''' times (CWeeklyTimer.OffPowerModeEnum: ErPAutoPowerOff or Sleep).
    ''' </summary>
    Public Class UCtlAdminCheckComboWeeklyTimerSetting
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Raised on each change of the check or the selected mode, including changes that SetData
        ''' makes, so a page filling the control is told as well.
        ''' </summary>
        Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Friend WithEvents chkData_Acs As New CheckBox With {.Name = "chkData_Acs", .Left = 16, .Top = 8, .Width = 460}
        Private lblTitleName_Acs As New Label With {.Left = 40, .Top = 38, .Width = 200}
        ''' <summary>
        ''' DropDownList allows no typed text, so the selection is one of the two enum names added
        ''' in New, or none.
        ''' </summary>
        Friend WithEvents cmbData As New ComboBox With {.Name = "cmbData", .Left = 240, .Top = 36, .Width = 200, .DropDownStyle = ComboBoxStyle.DropDownList}
        Private lblDetail As New Label With {.Left = 40, .Top = 70, .Width = 440, .Height = 60}

        Public Sub New()
            ' The items are the enum members' names as strings, so SetData's mode selects an item
            ' only when it equals one of them exactly and case-sensitively, for example "Sleep".
            cmbData.Items.AddRange(New Object() {CWeeklyTimer.OffPowerModeEnum.ErPAutoPowerOff.ToString(), CWeeklyTimer.OffPowerModeEnum.Sleep.ToString()})
            Me.Controls.AddRange(New Control() {chkData_Acs, lblTitleName_Acs, cmbData, lblDetail})
        End Sub

        Public Property CheckText() As String
            Get
                Return chkData_Acs.Text
            End Get
            Set(ByVal Value As String)
                chkData_Acs.Text = Value
            End Set
        End Property

        Public Property LabelText() As String
            Get
                Return lblTitleName_Acs.Text
            End Get
            Set(ByVal Value As String)
                lblTitleName_Acs.Text = Value
            End Set
        End Property

        Public Property HelpText() As String
            Get
                Return lblDetail.Text
            End Get
            Set(ByVal Value As String)
                lblDetail.Text = Value
            End Set
        End Property

        ''' <summary>
        ''' The check is set before the mode, so when both values change DataChanged is raised
        ''' twice, for the check first.
        ''' </summary>
        Public Sub SetData(ByVal blnEnable As Boolean, ByVal strOffPowerMode As String)
            chkData_Acs.Checked = blnEnable
            cmbData.SelectedItem = strOffPowerMode
        End Sub

        ''' <summary>A mode the list does not hold (none selected) is left as it was.</summary>
        Public Sub GetData(ByRef blnEnable As Boolean, ByRef strOffPowerMode As String)
            blnEnable = chkData_Acs.Checked
            If cmbData.SelectedItem IsNot Nothing Then strOffPowerMode = CStr(cmbData.SelectedItem)
        End Sub

        ''' <summary>
        ''' One handler serves both inputs, so the page hears of any edit through a single event
        ''' with this control, not the inner check box or combo box, as sender.
        ''' </summary>
        Private Sub Data_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles chkData_Acs.CheckedChanged, cmbData.SelectedIndexChanged
            RaiseEvent DataChanged(Me, e)
        End Sub

    End Class
End Namespace
