' Confirmation dialog shown before communicating without SSL. The caller fills the four device
' labels through write-only properties. The OK and Cancel buttons close the form through their
' DialogResult values alone, with no click handlers.
Imports System.Windows.Forms

Namespace SdkLibV50.Gui

    ''' <summary>
    ''' SSL なし通信の確認画面: 機器を示し、OK で SSL なしのまま続ける。
    ''' </summary>
    Public Class FSSLNone
        Inherits Form

        Private ReadOnly lblRegistNameValue As Label
        Private ReadOnly lblDeviceAddrValue As Label
        Private ReadOnly lblModelValue As Label
        Private ReadOnly lblGroupValue As Label

        Public Sub New()
            Dim layout As New DialogLayout(Me)
            layout.AddText("lblDescription", 36)
            lblRegistNameValue = layout.AddInfo("lblRegistName")
            lblDeviceAddrValue = layout.AddInfo("lblDeviceAddr")
            lblModelValue = layout.AddInfo("lblModel")
            lblGroupValue = layout.AddInfo("lblGroup")
            ' OK carries DialogResult.OK, so a click closes the modal form with that result;
            ' AddButtons sets Cancel the same way.
            Dim btnOK As New Button With {.Name = "btnOK_Acs", .DialogResult = DialogResult.OK}
            layout.AddButtons(btnOK, New Button With {.Name = "btnCancel_Acs"})
        End Sub

        ''' <summary>
        ''' Write-only because each value goes straight into its label and is not kept for reading
        ''' back.
        ''' </summary>
        Public WriteOnly Property RegisterName() As String
            Set(ByVal value As String)
                lblRegistNameValue.Text = value
            End Set
        End Property

        Public WriteOnly Property IpAddress() As String
            Set(ByVal value As String)
                lblDeviceAddrValue.Text = value
            End Set
        End Property

        Public WriteOnly Property ModelName() As String
            Set(ByVal value As String)
                lblModelValue.Text = value
            End Set
        End Property

        Public WriteOnly Property GroupName() As String
            Set(ByVal value As String)
                lblGroupValue.Text = value
            End Set
        End Property

    End Class

End Namespace
