' Edits the weekly timer's over-time setting as three plain values: whether use is allowed,
' whether a password is asked, and the password. The page fills the inputs through SetData and
' reads them back through GetData's ByRef parameters. In between, each change to any of the three
' inputs raises DataChanged. The control keeps no copy of the values and applies no rule between
' the two checks and the password box, so any combination the user sets reaches GetData as it
' stands.
Namespace GUI.MdiChild.AdminSetting.UserControl
    ''' <summary>
    ''' Use of the device outside the weekly timer's ON times: allowed or not, and the password it
    ''' then asks for.
    ''' </summary>
    Public Class UCtlAdminOverTime
        Inherits System.Windows.Forms.UserControl

        Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Friend WithEvents chkData_Acs As New CheckBox With {.Name = "chkData_Acs", .Left = 16, .Top = 8, .Width = 460}
        Friend WithEvents chkEnable_Acs As New CheckBox With {.Name = "chkEnable_Acs", .Left = 40, .Top = 36, .Width = 300}
        Private lblPassword_Acs As New Label With {.Left = 64, .Top = 66, .Width = 100}
        ''' <summary>
        ''' UseSystemPasswordChar masks only what is shown; Text, and so GetData, still give the
        ''' password exactly as typed.
        ''' </summary>
        Friend WithEvents txtPassword As New TextBox With {.Name = "txtPassword", .Left = 170, .Top = 64, .Width = 200, .UseSystemPasswordChar = True}
        Private lblDetail As New Label With {.Left = 40, .Top = 96, .Width = 440, .Height = 60}

        Public Sub New()
            Me.Controls.AddRange(New Control() {chkData_Acs, chkEnable_Acs, lblPassword_Acs, txtPassword, lblDetail})
        End Sub

        Public Property TitleText() As String
            Get
                Return chkData_Acs.Text
            End Get
            Set(ByVal Value As String)
                chkData_Acs.Text = Value
            End Set
        End Property

        Public Property TitleEnablePassword() As String
            Get
                Return chkEnable_Acs.Text
            End Get
            Set(ByVal Value As String)
                chkEnable_Acs.Text = Value
            End Set
        End Property

        Public Property TitleTextPassword() As String
            Get
                Return lblPassword_Acs.Text
            End Get
            Set(ByVal Value As String)
                lblPassword_Acs.Text = Value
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
        ''' Each assignment that changes a value raises DataChanged through its input's event, so
        ''' filling the control can report up to three changes.
        ''' </summary>
        Public Sub SetData(ByVal blnEnable As Boolean, ByVal blnPasswordEnable As Boolean, ByVal strPassword As String)
            chkData_Acs.Checked = blnEnable
            chkEnable_Acs.Checked = blnPasswordEnable
            txtPassword.Text = strPassword
        End Sub

        ''' <summary>
        ''' The password comes back untrimmed, as the box holds it; an empty box gives an empty
        ''' string.
        ''' </summary>
        Public Sub GetData(ByRef blnEnable As Boolean, ByRef blnPasswordEnable As Boolean, ByRef strPassword As String)
            blnEnable = chkData_Acs.Checked
            blnPasswordEnable = chkEnable_Acs.Checked
            strPassword = txtPassword.Text
        End Sub

        ''' <summary>
        ''' Changes to the two checks and to the password text all raise the same event, with this
        ''' control as sender.
        ''' </summary>
        Private Sub Data_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles chkData_Acs.CheckedChanged, chkEnable_Acs.CheckedChanged, txtPassword.TextChanged
            RaiseEvent DataChanged(Me, e)
        End Sub

    End Class
End Namespace
