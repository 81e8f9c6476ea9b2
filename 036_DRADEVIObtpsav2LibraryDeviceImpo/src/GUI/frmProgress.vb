' Dialog shown while an import runs. It holds the CDeviceImportController only to read the help
' path during setup. It has no accept button: Esc is wired to btnCancel and Alt+F4 sets
' DialogResult.Cancel, and the control box is hidden. Its Load handler does no work.
Namespace GUI
Public Class frmProgress

#Region "プロパティー,メンバー定義"
    '----------------------------------------------------------------- 
    ' プロパティー,メンバー定義
    '----------------------------------------------------------------- 

    Private myProcessControl As CDeviceImportController

#End Region

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New(ByVal objProcessControl As CDeviceImportController)
        MyBase.New()

        'この呼び出しはWindows フォーム デザイナで必要です。
        InitializeComponent()

        '初期設定
        myProcessControl = objProcessControl

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub



#End Region


#Region "初期設定"
    Private Sub myInit()
        Try
            'フォームのスタイルを設定する
            Me.InitFormProperty()

            'フォーム及びコントロールに対してヘルプ、ツールチップの設定
            Library.FormControl.FormInit.SetFormStyle(Me, Library.FormControl.FormInit.FormSizeType.Size_400_180, Nothing, Me.btnCancel, Me.HelpProvider1, myProcessControl.Request.CommonSetting.HelpPath, Me.ToolTip1, False, False)

        Catch ex As Exception
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' フォームのプロパティの初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitFormProperty()
        With Me
            .CancelButton = Me.btnCancel
            .ControlBox = False
            .StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        End With
    End Sub

#End Region

#Region "コントロールー処理"

    Private Sub FImportProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


        Catch ex As Exception
        Finally
        End Try
    End Sub

    Private Sub FImportProgress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Alt+F4 maps to Cancel, the same result the Cancel path gives, since the hidden
            ' control box leaves no close button.
            If e.Alt AndAlso e.KeyCode = Keys.F4 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region

End Class
End Namespace
