' Edits the learning part of the weekly timer as three values: learning on or off, the automatic
' adjustment level as text, and whether the usage data is cleared. SetData fills the inputs and
' GetData returns them unchanged through ByRef parameters. Any change to one of the three inputs
' raises DataChanged with this control as sender, including changes made by SetData.
Namespace GUI.MdiChild.AdminSetting.UserControl
    ''' <summary>
    ''' The weekly timer's learning: on or off, the level of its automatic adjustment, and
    ''' whether the usage data it learnt from is cleared.
    ''' </summary>
    Public Class UCtlAdminWeeklyTimerLearningSetting
        Inherits System.Windows.Forms.UserControl

        Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Friend WithEvents chkData_Acs As New CheckBox With {.Name = "chkData_Acs", .Left = 16, .Top = 8, .Width = 460}
        ''' <summary>
        ''' Its text is fixed here, and no property of the control replaces it, unlike the check box
        ''' title and the help text.
        ''' </summary>
        Private lblAutoAdjustmentLevel_Acs As New Label With {.Name = "lblAutoAdjustmentLevel_Acs", .Left = 40, .Top = 38, .Width = 200, .Text = "AutoAdjustmentLevel"}
        ''' <summary>
        ''' A plain text box: the level is neither parsed nor limited here, so empty or non-numeric
        ''' text reaches GetData as typed.
        ''' </summary>
        Friend WithEvents txtAutoAdjustmentLevel As New TextBox With {.Name = "txtAutoAdjustmentLevel", .Left = 240, .Top = 36, .Width = 50}
        Friend WithEvents chkUsageDataClear_Acs As New CheckBox With {.Name = "chkUsageDataClear_Acs", .Left = 40, .Top = 64, .Width = 300}
        Private lblDetail As New Label With {.Left = 40, .Top = 96, .Width = 440, .Height = 60}

        Public Sub New()
            Me.Controls.AddRange(New Control() {chkData_Acs, lblAutoAdjustmentLevel_Acs, txtAutoAdjustmentLevel, chkUsageDataClear_Acs, lblDetail})
        End Sub

        Public Property TitleText() As String
            Get
                Return chkData_Acs.Text
            End Get
            Set(ByVal Value As String)
                chkData_Acs.Text = Value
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
        ''' The values are set in order, check, level, then clear flag, and each one that changes
        ''' raises DataChanged.
        ''' </summary>
        Public Sub SetData(ByVal blnEnable As Boolean, ByVal strAutoAdjustmentLevel As String, ByVal blnUsageDataClear As Boolean)
            chkData_Acs.Checked = blnEnable
            txtAutoAdjustmentLevel.Text = strAutoAdjustmentLevel
            chkUsageDataClear_Acs.Checked = blnUsageDataClear
        End Sub

        Public Sub GetData(ByRef blnEnable As Boolean, ByRef strAutoAdjustmentLevel As String, ByRef blnUsageDataClear As Boolean)
            blnEnable = chkData_Acs.Checked
            strAutoAdjustmentLevel = txtAutoAdjustmentLevel.Text
            blnUsageDataClear = chkUsageDataClear_Acs.Checked
        End Sub

        Private Sub Data_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles chkData_Acs.CheckedChanged, txtAutoAdjustmentLevel.TextChanged, chkUsageDataClear_Acs.CheckedChanged
            RaiseEvent DataChanged(Me, e)
        End Sub

    End Class
End Namespace
