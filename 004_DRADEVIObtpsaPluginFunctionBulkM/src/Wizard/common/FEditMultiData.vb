' A small modal dialog that asks whether to sync, with OK, Cancel and a help link. The caller
' reads DoSync and DialogResult after the dialog closes, and Load applies the shared form style
' and resource texts.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource

Namespace Wizard.common
Public Class FEditMultiData

    ''' <summary>
    ''' Backed only by the checkbox, so a value set before showing becomes the default, and the
    ''' user's choice can still be read after closing.
    ''' </summary>
    Public Property DoSync() As Boolean
        Get
            Return chkSync.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkSync.Checked = Value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' DialogResult is set before Close so the caller can tell OK from Cancel.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    '''  [Click]      ヘルプリンクを押す
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles lnkHelp.LinkClicked

        'ヘルプファイルの表示
        System.Windows.Forms.Help.ShowHelp(Me, _
            Me.HelpProvider1.HelpNamespace, _
            Me.HelpProvider1.GetHelpNavigator(Me), _
            Me.HelpProvider1.GetHelpKeyword(Me))

    End Sub

    Private Sub FEditMultiData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CUtil.InitFormStyle(Me)

        ' Resource の設定
        CResourceUtility.SetResource(Me, Me.ToolTip1)
    End Sub
End Class
End Namespace
