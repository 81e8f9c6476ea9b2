Namespace GUI.Setting.Authentication.UserControl
    ''' <summary>
    ''' One limit's row, as UCtlLimitSettingAll and UCtlLimitSettingNum lay them out (written for the
    ''' build, from their calls): the limit's name, the limit now set, the "set" box with the new
    ''' limit and its range, and the counter. A box several entries differ in shows grey, and
    ''' GetData leaves those entries' limits as they are (CLimitBox.Move).
    ''' </summary>
    Public Class UCtlLimitSetting
        Inherits System.Windows.Forms.UserControl

        Public Event CheckedChanged As EventHandler
        Friend lblName As New Label With {.Left = 4, .Top = 4, .Width = 96}
        Friend lblLimitValue As New Label With {.Left = 100, .Top = 4, .Width = 76}
        Friend WithEvents chkSetting_Acs As New CheckBox With {.Name = "chkSetting_Acs", .Left = 184, .Top = 0, .Width = 76}
        Friend txtValue As New TextBox With {.Left = 262, .Top = 0, .Width = 64}
        Friend lblMaxValue As New Label With {.Left = 328, .Top = 4, .AutoSize = True}
        Friend lblCounterValue As New Label With {.Left = 420, .Top = 4, .Width = 152}

        Public Sub New()
            Me.Controls.AddRange(New Control() {lblName, lblLimitValue, chkSetting_Acs, txtValue, lblMaxValue, lblCounterValue})
            Me.Size = New Drawing.Size(560, 24)
        End Sub

        Public Property TitleLabel() As String
            Get
                Return lblName.Text
            End Get
            Set(ByVal value As String)
                lblName.Text = value
            End Set
        End Property
        Public Property SettingLabel() As String
            Get
                Return chkSetting_Acs.Text
            End Get
            Set(ByVal value As String)
                chkSetting_Acs.Text = value
            End Set
        End Property
        Public Property MaxLabel() As String
            Get
                Return lblMaxValue.Text
            End Get
            Set(ByVal value As String)
                lblMaxValue.Text = value
            End Set
        End Property
        Public Property LimitDefaultValue() As String
            Get
                Return lblLimitValue.Text
            End Get
            Set(ByVal value As String)
                lblLimitValue.Text = value
            End Set
        End Property
        Public Property LimitSettingValue() As String
            Get
                Return txtValue.Text
            End Get
            Set(ByVal value As String)
                txtValue.Text = value
            End Set
        End Property
        Public Property CounterValue() As String
            Get
                Return lblCounterValue.Text
            End Get
            Set(ByVal value As String)
                lblCounterValue.Text = value
            End Set
        End Property
        ''' <summary>Whether the limit is set ("set" ticked).</summary>
        Public Property DoSetting() As Boolean
            Get
                Return chkSetting_Acs.CheckState = CheckState.Checked
            End Get
            Set(ByVal value As Boolean)
                chkSetting_Acs.Checked = value
            End Set
        End Property

        ''' <summary>The range of the definition's values beside the box, and its length.</summary>
        Public Sub InitControl(ByVal objDefine As Define.Objects.Defines.Parameter.CDefineItem, ByRef objToolTip As ToolTip)
            If objDefine.Max <> "" Then MaxLabel = "(" & objDefine.Min & "-" & objDefine.Max & ")"
            If Val(objDefine.MaxLength) > 0 Then txtValue.MaxLength = CInt(Val(objDefine.MaxLength))
            UserComponent.CCheckBox.InitControl(chkSetting_Acs, objToolTip)
        End Sub

        ''' <summary>
        ''' The entry's limit (its box and value), the original's limit shown as now set, and the
        ''' counter when the entry's values are shown (blnIsDisplay).
        ''' </summary>
        Public Sub SetData(ByVal blnLimitOn As Boolean, ByVal strLimit As String, ByVal strCounter As String, ByVal objLimitBox As Parameter.CLimitBox,
                           ByVal blnLimitOnOriginal As Boolean, ByVal strLimitOriginal As String, ByVal blnIsDisplay As Boolean)
            LimitDefaultValue = If(blnLimitOnOriginal, strLimitOriginal, "-")
            CounterValue = If(blnIsDisplay, strCounter, "")
            If objLimitBox.CheckState = CheckState.Indeterminate Then
                chkSetting_Acs.CheckState = CheckState.Indeterminate
            Else
                chkSetting_Acs.Checked = blnLimitOn
            End If
            txtValue.Text = strLimit
            SetEnabled()
        End Sub

        Public Sub GetData(ByRef blnLimitOn As Boolean, ByRef strLimit As String, ByRef objLimitBox As Parameter.CLimitBox)
            objLimitBox.CheckState = chkSetting_Acs.CheckState
            blnLimitOn = DoSetting
            If DoSetting Then strLimit = txtValue.Text
        End Sub

        Private Sub chkSetting_Acs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSetting_Acs.CheckStateChanged
            SetEnabled()
            RaiseEvent CheckedChanged(Me, e)
        End Sub

        Private Sub SetEnabled()
            txtValue.Enabled = DoSetting
        End Sub

    End Class
End Namespace
