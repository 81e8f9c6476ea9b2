' Dialog that shows a device together with its certificate's issuer, subject and validity period,
' and returns Yes or No. The caller fills the seven write-only properties before showing it; each
' property only writes one label. The Yes button returns DialogResult.Yes. The form's cancel
' button is set to return No, so the answer is Yes or No rather than Cancel.
Imports System.Windows.Forms

Namespace SdkLibV515s.Gui

    ''' <summary>
    ''' SSL 証明書確認画面: 機器の証明書(発行者、サブジェクト、有効期間)を示し、Yes/No で答える。
    ''' </summary>
    Public Class FSSLWarning
        Inherits Form

        Private ReadOnly lblRegistNameValue As Label
        Private ReadOnly lblDeviceAddrValue As Label
        Private ReadOnly lblModelValue As Label
        Private ReadOnly lblGroupValue As Label
        Private ReadOnly lblIssuerNameValue As Label
        ''' <summary>
        ''' This label shows the certificate Subject, not the device name; the device name goes to
        ''' lblRegistNameValue.
        ''' </summary>
        Private ReadOnly lblNameValue As Label
        Private ReadOnly lblPeriodValue As Label

        Public Sub New()
            Dim layout As New DialogLayout(Me)
            layout.AddText("lblWarning", 36)
            lblRegistNameValue = layout.AddInfo("lblRegistName")
            lblDeviceAddrValue = layout.AddInfo("lblDeviceAddr")
            lblModelValue = layout.AddInfo("lblModel")
            lblGroupValue = layout.AddInfo("lblGroup")
            lblIssuerNameValue = layout.AddInfo("lblIssuerName")
            lblNameValue = layout.AddInfo("lblName")
            lblPeriodValue = layout.AddInfo("lblPeriod")
            ' A click closes the modal dialog with Yes, with no Click handler needed.
            Dim btnYes As New Button With {.Name = "btnYes", .DialogResult = DialogResult.Yes}
            layout.AddButtons(btnYes, New Button With {.Name = "btnNo"})
            ' Relies on AddButtons having already set the form's CancelButton; run before that
            ' call, CancelButton would be Nothing and the assignment would fail. The cancel button
            ' and the Escape key then both answer No.
            CType(Me.CancelButton, Button).DialogResult = DialogResult.No
        End Sub

        Public WriteOnly Property DeviceName() As String
            Set(ByVal value As String)
                lblRegistNameValue.Text = value
            End Set
        End Property

        Public WriteOnly Property DeviceIPAddress() As String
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

        Public WriteOnly Property Issuer() As String
            Set(ByVal value As String)
                lblIssuerNameValue.Text = value
            End Set
        End Property

        Public WriteOnly Property Subject() As String
            Set(ByVal value As String)
                lblNameValue.Text = value
            End Set
        End Property

        ''' <summary>
        ''' The period arrives as ready-made text and is shown unchanged.
        ''' </summary>
        Public WriteOnly Property Term() As String
            Set(ByVal value As String)
                lblPeriodValue.Text = value
            End Set
        End Property

    End Class

End Namespace
