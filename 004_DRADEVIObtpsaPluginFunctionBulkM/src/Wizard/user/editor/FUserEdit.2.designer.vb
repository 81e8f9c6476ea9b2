Namespace Wizard.user.editor
Partial Class FUserEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnDelete_FelicaPrivate_Acs As System.Windows.Forms.Button
    Friend WithEvents btnRead_FelicaPrivate_Acs As System.Windows.Forms.Button
    Friend WithEvents tbpFunctionLimit3Way As System.Windows.Forms.TabPage
    Friend WithEvents dgvFunctionLimit As System.Windows.Forms.DataGridView
    Friend WithEvents colPlugin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colInst As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents lblFunctionLimist3Way_Acs As System.Windows.Forms.Label
    Friend WithEvents tbpCustomPattern As System.Windows.Forms.TabPage
    Friend WithEvents grpCustomPattern As System.Windows.Forms.GroupBox
    Friend WithEvents lblCopyCustomPattern As System.Windows.Forms.Label
    Friend WithEvents chkCopyCustomPatternEnable As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCopyCustomPattern As System.Windows.Forms.ComboBox
    Friend WithEvents lblScanCustomPattern As System.Windows.Forms.Label
    Friend WithEvents cmbScanCustomPattern As System.Windows.Forms.ComboBox
    Friend WithEvents chkScanCustomPatternEnable As System.Windows.Forms.CheckBox
    Friend WithEvents grpScanCustomPattern As System.Windows.Forms.GroupBox
    Friend WithEvents tbpTrack As System.Windows.Forms.TabPage
    Friend WithEvents chkSynchronizedTrack As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTracks As System.Windows.Forms.ComboBox
    Friend WithEvents lblTrack As System.Windows.Forms.Label
    Friend WithEvents tbpICCardAuth As System.Windows.Forms.TabPage
    Friend WithEvents btnDelete_ICCard_Acs As System.Windows.Forms.Button
    Friend WithEvents btnRead_ICCard_Acs As System.Windows.Forms.Button
    Friend WithEvents btnInput_ICCard_Acs As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblICCardList As System.Windows.Forms.Label
    Friend WithEvents lstICCardSetting As System.Windows.Forms.ListView
    Protected Friend WithEvents clmCardType As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmRegistered As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCardId As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkEmpowermentAuthentication_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmpowermentEditAdminType As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmpowermentSecurity_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmpowermentNetwork_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents cmbEmpowermentAdminType As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmowermentAdminType As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
End Namespace
