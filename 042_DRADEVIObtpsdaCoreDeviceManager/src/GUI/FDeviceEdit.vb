' Edits one device bean in a modal dialog. The constructor lays out the fields and fills the model
' list with one entry per device key of each plugin. It preselects the entry whose plugin type and
' model name match the bean, and each model change reloads the market areas from that model's
' plugin. Nothing is written to the bean until OK, whose handler stores the fields and closes the
' form with OK; Cancel closes it without writing. AskPassword is a separate shared prompt that
' uses none of this state.
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace GUI
    ''' <summary>
    ''' Registration of a device: its name, its host address, its model from the models that the
    ''' plugins serve, and the market area that the model's plugin offers. OK writes into the bean.
    ''' </summary>
    Public Class FDeviceEdit
        Inherits Form

        ''' <summary>
        ''' One model of one plugin.
        ''' </summary>
        Private Class CModelItem
            Public Plugin As AbstractDevicePlugin
            Public Key As CDeviceKey
            ''' <summary>
            ''' No DisplayMember is set, so the combo box shows this text for each entry.
            ''' </summary>
            Public Overrides Function ToString() As String
                ' Plugins may offer the same model (172 and 173 hold the same twelve): the plugin tells them apart.
                Return Key.DisplayName & " (" & Plugin.GetType().Name & ")"
            End Function
        End Class

        ''' <summary>
        ''' The bean being edited; it is read when the fields are filled and written only on OK.
        ''' </summary>
        Private m_Device As Bean
        Private m_NameText As New TextBox With {.Dock = DockStyle.Fill}
        Private m_HostText As New TextBox With {.Dock = DockStyle.Fill}
        ''' <summary>
        ''' WithEvents hooks the selection handler as soon as the field is created, so a selection
        ''' made in the constructor already fires it.
        ''' </summary>
        Private WithEvents m_ModelCombo As New ComboBox With {.Dock = DockStyle.Fill, .DropDownStyle = ComboBoxStyle.DropDownList}
        Private m_MarketAreaCombo As New ComboBox With {.Dock = DockStyle.Fill, .DropDownStyle = ComboBoxStyle.DropDownList}
        ''' <summary>
        ''' This button has no DialogResult of its own. Its Click handler sets one after writing, so
        ''' the bean is filled before the form closes.
        ''' </summary>
        Private WithEvents m_OkButton As New Button With {.Text = "OK"}

        Public Sub New(ByVal device As Bean, ByVal plugins As List(Of AbstractDevicePlugin))
            m_Device = device
            Text = MyApp.Title
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(420, 170)
            ' Its DialogResult closes the dialog as Cancel without running any write.
            Dim cancelButton As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.RightToLeft}
            buttons.Controls.AddRange(New Control() {cancelButton, m_OkButton})
            Dim table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(6)}
            table.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 130))
            table.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            table.Controls.Add(New Label With {.Text = "Registration name", .AutoSize = True}, 0, 0)
            table.Controls.Add(m_NameText, 1, 0)
            table.Controls.Add(New Label With {.Text = "Host address", .AutoSize = True}, 0, 1)
            table.Controls.Add(m_HostText, 1, 1)
            table.Controls.Add(New Label With {.Text = "Model", .AutoSize = True}, 0, 2)
            table.Controls.Add(m_ModelCombo, 1, 2)
            table.Controls.Add(New Label With {.Text = "Market area", .AutoSize = True}, 0, 3)
            table.Controls.Add(m_MarketAreaCombo, 1, 3)
            ' The buttons take the fifth row, under the inputs, in the right-hand column.
            table.Controls.Add(buttons, 1, 4)
            Controls.Add(table)
            AcceptButton = m_OkButton
            Me.CancelButton = cancelButton

            m_NameText.Text = device.GetValueAsString("RegistrationName")
            m_HostText.Text = device.GetValueAsString("HostAddress")
            For Each plugin As AbstractDevicePlugin In plugins
                Dim keys As CDeviceKeyCollection = plugin.GetTargetKeyCollection()
                ' A plugin that returns no key collection adds no models.
                If keys Is Nothing Then Continue For
                For Each key As CDeviceKey In keys
                    ' Items.Add returns the new entry's index, which is used to select it.
                    Dim index As Integer = m_ModelCombo.Items.Add(New CModelItem With {.Plugin = plugin, .Key = key})
                    ' A match needs both the full type name and the display name that OK stores,
                    ' so a device saved here is selected again next time. If several entries
                    ' match, the last one stays selected. Setting SelectedIndex fires the handler
                    ' below, which loads that model's market areas.
                    If plugin.GetType().FullName = device.GetValueAsString("PluginName") AndAlso key.DisplayName = device.GetValueAsString("ModelName") Then
                        m_ModelCombo.SelectedIndex = index
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Asks for the administrator password; Nothing when cancelled.
        ''' </summary>
        Public Shared Function AskPassword(ByVal owner As IWin32Window) As String
            ' Using disposes the prompt once its text has been read.
            Using f As New Form With {.Text = "Administrator password", .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(300, 70), .MaximizeBox = False, .MinimizeBox = False}
                Dim passwordText As New TextBox With {.UseSystemPasswordChar = True, .Location = New Point(10, 10), .Width = 280}
                Dim okButton As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(130, 40)}
                Dim cancelButton As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(215, 40)}
                f.Controls.AddRange(New Control() {passwordText, okButton, cancelButton})
                f.AcceptButton = okButton
                f.CancelButton = cancelButton
                ' Returning Nothing on cancel or close tells a cancelled prompt apart from an OK
                ' with an empty password, which returns an empty string.
                If f.ShowDialog(owner) <> DialogResult.OK Then Return Nothing
                Return passwordText.Text
            End Using
        End Function

        Private Sub FDeviceEdit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            CExtractResource.DebugResource(Me)
        End Sub

        Private Sub m_ModelCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ModelCombo.SelectedIndexChanged
            ' The data source is removed first because Items.Clear throws while a DataSource is
            ' bound.
            m_MarketAreaCombo.DataSource = Nothing
            m_MarketAreaCombo.Items.Clear()
            Dim model As CModelItem = TryCast(m_ModelCombo.SelectedItem, CModelItem)
            If model Is Nothing Then Return
            model.Plugin.SetMarketAreaDataSource(m_MarketAreaCombo)
            ' The bean's saved market area is restored only when the plugin bound a data source
            ' and the bean holds a market area. Otherwise the combo keeps whatever the plugin
            ' selected.
            If m_MarketAreaCombo.DataSource IsNot Nothing AndAlso Not String.IsNullOrEmpty(m_Device.GetValueAsString("MarketArea")) Then
                m_MarketAreaCombo.SelectedValue = m_Device.GetValueAsString("MarketArea")
            End If
        End Sub

        Private Sub m_OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_OkButton.Click
            ' Name and host are written even when no model is chosen.
            m_Device.SetValue("RegistrationName", m_NameText.Text)
            m_Device.SetValue("HostAddress", m_HostText.Text)
            Dim model As CModelItem = TryCast(m_ModelCombo.SelectedItem, CModelItem)
            ' Without a selected model, the bean keeps its previous plugin, model, object id,
            ' version and market area.
            If model IsNot Nothing Then
                m_Device.SetValue("PluginName", model.Plugin.GetType().FullName)
                m_Device.SetValue("ModelName", model.Key.DisplayName)
                m_Device.SetValue("SysObjectId", model.Key.SysObjectId)
                m_Device.SetValue("FWVersion", model.Key.FWVersion)
                ' CStr of a missing SelectedValue gives Nothing, which If turns into an empty
                ' string.
                m_Device.SetValue("MarketArea", If(CStr(m_MarketAreaCombo.SelectedValue), ""))
            End If
            ' Setting DialogResult on a modal form closes it and returns OK to the caller.
            DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
