' A dialog for entering a password, typed twice, that accepts the value only when both text boxes
' match. Clicking OK compares the two boxes. On a match it copies the text into the Password
' backing field and sets DialogResult to OK, so a caller should read Password only after the
' dialog returns OK. On a mismatch it shows a warning loaded from resources, moves focus back to
' the first box and sets DialogResult to None so the dialog stays open.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Utility

Namespace RTUAFileLib.GUI
    Public Class FSetCryptoKey

#Region "Ѓvƥԥ"
        ''' <summary>
        ''' Starts as an empty string, so Password reads "" until OK succeeds or a caller sets it; a
        ''' successful OK always overwrites a value the caller set.
        ''' </summary>
        Private m_PassWord As String = ""

        ''' <summary>
        ''' uԖ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return Me.m_PassWord
            End Get
            Set(ByVal value As String)
                Me.m_PassWord = value
            End Set
        End Property
#End Region

#Region "End Property vƥԥ"

#End Region

#Region "R"
        ''' <summary>
        ''' ԥ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            InitializeComponent()
        End Sub
#End Region

#Region "ѓCxg"
        Private Sub FSetCryptoKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' {݂̃R[hŃpt[ȃ[ƂĎg悤ɂ
            FormUtility.SetCommonFormStyle(Me, Me.ToolTip1)
            ' The help link handler reads HelpNamespace back from the provider, so it depends on
            ' this being set during Load.
            Me.HelpProvider1.HelpNamespace = RTUAFileLibConst.HELP_FOLDER
        End Sub

        ''' <summary>
        ''' OK{^N
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
            ' pX[h̊mF
            If Me.IsPassword = True Then
                'pX[hߒl
                Me.m_PassWord = Me.txtPassword.Text
                ' On a modal form, setting DialogResult to a value other than None closes the
                ' dialog.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                ' Resetting to None cancels any close that the button itself would trigger, so the
                ' user can correct the entry.
                Me.DialogResult = System.Windows.Forms.DialogResult.None
            End If
        End Sub

        ''' <summary>
        ''' pX[h̑ÐmF
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsPassword() As Boolean
            'pX[hƃmF[gCp͌pX[h̕sv͌obZ[W\
            Dim message As String = ResourceUtility.GetResourceMessage("Message.PassWordDisagreement")

            ' pX[hƃmF[gCp͌pX[h̕sv
            If Me.txtPassword.Text <> Me.txtPasswordConfirm.Text Then
                ' The comparison is ordinal and case-sensitive, and two empty boxes count as a
                ' match, so an empty password is accepted.
                MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtPassword.Focus()
                ' Focus returns to the first box; the confirmation box keeps its text.
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' pX[hݒHelp
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            ' Opens help from the namespace set in Load, using whatever keyword the HelpProvider
            ' holds for this form.
            Call System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))
        End Sub
#End Region

    End Class
End Namespace
