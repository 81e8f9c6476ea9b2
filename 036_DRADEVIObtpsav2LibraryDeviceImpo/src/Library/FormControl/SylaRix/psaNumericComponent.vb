' NumericUpDown that selects all its text on focus. After each key release it discards typed text
' lying outside Minimum..Maximum by redisplaying the current Value and selecting it again.
Option Strict On
Namespace Library.FormControl.SylaRix
Public Class PsaNumericComponent
    Inherits NumericUpDown


    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

    Private Sub myInit()

    End Sub

    Private Sub NumericTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.Select(0, Len(Me.Text))
    End Sub

    Private Sub NumericText_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Dim blnReturn As Boolean = False

        If IsNumeric(Text) Then
            ' Only numeric text is checked; e.g. with Maximum 100 and Value 50, typing 150 makes
            ' UpdateEditText show 50 again, fully selected, and marks the key handled.
            If CDec(Text) > Maximum Or CDec(Text) < Minimum Then
                blnReturn = True
            End If
        End If
        If blnReturn = True Then
            '최대값을 초과할 경우
            UpdateEditText()
            Me.Select(0, Len(Me.Text))
            e.Handled = True
            Exit Sub
        End If
    End Sub

End Class
End Namespace
