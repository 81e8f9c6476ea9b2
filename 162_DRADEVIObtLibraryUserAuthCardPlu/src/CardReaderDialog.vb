Imports System.ComponentModel

Public Class CardReaderDialog

#Region "Members"
    ''' <summary>Time interval</summary>
    Private m_nTimeIntervalInSecond As Integer = 5

    ''' <summary>Result Data Key</summary>
    Private m_ResultData As New Hashtable

#End Region

#Region "Enum"
    ''' <summary>Status List Enum</summary>
    Public Enum StatusString As Integer
        Success = 0 'Success Status
        UserCancel 'User Cancel Status
    End Enum

#End Region

#Region "Property"

    Public WriteOnly Property IntervalTime As Integer
        Set(ByVal value As Integer)
            m_nTimeIntervalInSecond = value
        End Set
    End Property
#End Region

#Region " Const Data "
    ''' <summary>Card ID</summary>
    Public Const CARD_ID As String = "CardID"

    ''' <summary>ID Length</summary>
    Public Const READ_LENGHT As String = "ReadLength"

    ''' <summary>Status String</summary>
    Public Const STATUS_STRING As String = "StatusString"

#End Region

#Region " Property "

    ''' <summary>
    ''' Get result data
    ''' </summary>
    Public ReadOnly Property ResultData() As Hashtable
        Get
            Return m_ResultData
        End Get
    End Property

#End Region

#Region " Private Method."
    ''' <summary>
    ''' Load Form
    ''' </summary>
    Private Sub CardReaderDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "ICカード登録"
        ' Zero width hides the box but keeps it focusable, so the reader's typed keystrokes still
        ' land in it and the designer's password masking keeps the card number off screen.
        TextBoxID.Width = 0
        TextBoxID.Focus()
        ' IntervalTime is in seconds and is only read here, so it must be set before the form is
        ' shown. For example, 5 gives 5000 ms.
        myTimer.Interval = m_nTimeIntervalInSecond * 1000
        myTimer.Start()

        ' Resource strings replace the designer and hard-coded texts, so localised wording comes
        ' only from resources.
        Me.Text = My.Resources.DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_FormTitle
        Label1.Text = My.Resources.DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_lblStatus
        lblDetail.Text = My.Resources.DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_infoText
    End Sub

    ''' <summary>
    ''' The tick of timer
    ''' </summary>
    Private Sub myTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles myTimer.Tick
        ' An idle timeout always ends the dialog as Cancel, and FormClosing then stores an empty
        ' card ID.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Text Changed
    ''' </summary>
    ''' <param name="sender">The object sender</param>
    ''' <param name="e">The event args</param>
    Private Sub TextBoxID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxID.TextChanged
        ' Each typed character restarts the countdown, so the timeout runs from the last
        ' keystroke, not from opening.
        ResetTimer()
    End Sub

    ''' <summary>
    ''' Confirm key press
    ''' </summary>
    ''' <param name="sender">The object sender</param>
    ''' <param name="e">The key pressed</param>
    Private Sub TextBoxID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxID.KeyPress
        ' The reader ends a card number with Enter, and that key alone decides OK or Cancel.
        If e.KeyChar = ControlChars.Cr Then
            If String.IsNullOrEmpty(TextBoxID.Text) = True Then
                'ケースとしては、単にカードリーダーのみを起動して読み取らせる場合を想定しているので、
                'TextBoxID.textがEmptyなのにEnterキーを押されることは異状なので、Dialogをキャンセルする
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If

            Me.Close()
        End If

        ' Esc cancels the dialog.
        If e.KeyChar = ChrW(27) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Dialog close
    ''' </summary>
    ''' <param name="sender">The object sender</param>
    ''' <param name="e">The event args</param>
    Private Sub CardReaderDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' This runs on every close, including the title-bar close button, so both result keys are
        ' always set. Any result other than OK counts as failure.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            m_ResultData.Item(STATUS_STRING) = My.Resources.DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_Sucess ' set status string
            m_ResultData.Item(CARD_ID) = TextBoxID.Text.Trim() 'set card id
        Else 'cancel status
            m_ResultData.Item(CARD_ID) = String.Empty 'set card id with empty value
            m_ResultData.Item(STATUS_STRING) = My.Resources.DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardReaderDialog_Failure 'set status string as error;
        End If

        ' Tag points to the same Hashtable that ResultData returns.
        Me.Tag = m_ResultData

    End Sub

    ''' <summary>
    ''' Confirm mouse click
    ''' </summary>
    ''' <param name="sender">The object sender</param>
    ''' <param name="e">The mouse event</param>
    Private Sub lblDetail_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblDetail.MouseClick
        ' Clicking the notice sends focus back to the hidden box so that later card reads are not
        ' lost.
        TextBoxID.Focus()
    End Sub

    ''' <summary>
    ''' Reset timer
    ''' </summary>
    Private Sub ResetTimer()
        ' Stop then Start restarts the full interval.
        myTimer.Stop()
        myTimer.Start()
    End Sub

#End Region

End Class
