' Builds fixed dialog forms from top to bottom. Each Add call places its controls at a running
' vertical position and moves that position down. AddButtons must be the last call: it puts the
' buttons below everything, sizes the form to fit, and passes the form to
' CResourceUtility.SetResource, so every control added earlier gets its text.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger

Namespace SdkLibV515s.Gui

    ''' <summary>
    ''' 確認ダイアログ共通の配置: 機器情報のラベル、入力欄、ボタンを上から順に並べ、
    ''' 文言はリソース(コントロール名)から設定する。
    ''' </summary>
    Friend Class DialogLayout

        Private ReadOnly m_Form As Form
        ''' <summary>
        ''' Vertical cursor in client pixels; each Add method places its controls at this value and
        ''' then advances it.
        ''' </summary>
        Private m_Top As Integer = 12
        Public ReadOnly ToolTip As New ToolTip

        Public Sub New(ByVal form As Form)
            m_Form = form
            form.FormBorderStyle = FormBorderStyle.FixedDialog
            form.MaximizeBox = False
            form.MinimizeBox = False
            form.ShowInTaskbar = False
            form.StartPosition = FormStartPosition.CenterParent
            form.ClientSize = New Drawing.Size(420, 40)
        End Sub

        ''' <summary>見出しラベルと値ラベル(値は _No で翻訳対象外)</summary>
        Public Function AddInfo(ByVal name As String) As Label
            ' The caption spans x 12 to 162 and the value x 168 to 408, leaving a 12 pixel right
            ' margin in the 420 wide form. For name lblModel, the value label is named
            ' lblModelValue_No.
            Dim caption As New Label With {.Name = name, .AutoSize = False}
            caption.SetBounds(12, m_Top, 150, 20)
            Dim value As New Label With {.Name = name & "Value_No", .AutoSize = False}
            value.SetBounds(168, m_Top, 240, 20)
            m_Form.Controls.Add(caption)
            m_Form.Controls.Add(value)
            m_Top += 24
            Return value
        End Function

        Public Function AddText(ByVal name As String, ByVal height As Integer) As Label
            Dim text As New Label With {.Name = name, .AutoSize = False}
            text.SetBounds(12, m_Top, 396, height)
            m_Form.Controls.Add(text)
            ' A height of 36 advances the cursor by 40, which keeps a 4 pixel gap before the next
            ' row.
            m_Top += height + 4
            Return text
        End Function

        Public Function AddInput(ByVal labelName As String, ByVal textName As String, ByVal password As Boolean) As TextBox
            Dim caption As New Label With {.Name = labelName, .AutoSize = False}
            ' Moved down 3 pixels so the caption text sits level with the text in the box beside
            ' it.
            caption.SetBounds(12, m_Top + 3, 150, 20)
            Dim input As New TextBox With {.Name = textName, .UseSystemPasswordChar = password}
            input.SetBounds(168, m_Top, 240, 20)
            m_Form.Controls.Add(caption)
            m_Form.Controls.Add(input)
            m_Top += 28
            Return input
        End Function

        Public Function AddCheck(ByVal name As String) As CheckBox
            Dim check As New CheckBox With {.Name = name}
            check.SetBounds(12, m_Top, 396, 22)
            m_Form.Controls.Add(check)
            m_Top += 28
            Return check
        End Function

        ''' <summary>右下に並べるボタン(左から順)。最後に決定/取消ボタンを設定する。</summary>
        Public Sub AddButtons(ByVal accept As Button, ByVal cancel As Button)
            ' The 75 wide buttons end at 327 and 408 with a 6 pixel gap between them. The client
            ' height of m_Top + 40 leaves 13 pixels below the 23 pixel buttons.
            accept.SetBounds(252, m_Top + 4, 75, 23)
            cancel.SetBounds(333, m_Top + 4, 75, 23)
            m_Form.Controls.Add(accept)
            m_Form.Controls.Add(cancel)
            ' Enter triggers accept and Esc triggers cancel. Only cancel gets a DialogResult, so
            ' accept's own Click handler decides whether the form closes.
            m_Form.AcceptButton = accept
            m_Form.CancelButton = cancel
            cancel.DialogResult = DialogResult.Cancel
            m_Form.ClientSize = New Drawing.Size(420, m_Top + 40)
            CResourceUtility.SetResource(m_Form, ToolTip)
        End Sub

    End Class

End Namespace
