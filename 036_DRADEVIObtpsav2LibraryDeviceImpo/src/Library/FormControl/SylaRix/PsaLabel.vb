' A user control holding one label, lblText, whose size, alignment, text and resource key are
' exposed as properties and passed straight to the label.
Namespace Library.FormControl.SylaRix
Public Class PsaLabel
    Inherits System.Windows.Forms.UserControl

#Region "New"
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub
#End Region

#Region "Property"
    Public Property LabelSize() As System.Drawing.Size
        Get
            Return lblText.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            lblText.Size = value
        End Set
    End Property
    Public Property LabelAlign() As System.Drawing.ContentAlignment
        Get
            Return lblText.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            lblText.TextAlign = value
        End Set
    End Property
    ''' <summary>
    ''' The key is written to both this control's Tag and the label's Tag, and reading it returns
    ''' this control's Tag cast to String.
    ''' </summary>
    Public Property LabelResource() As String
        Get
            Return CType(Me.Tag, String)
        End Get
        Set(ByVal Value As String)
            Me.Tag = Value
            Me.lblText.Tag = Value
        End Set
    End Property
    Public Property Label() As String
        Get
            Return Me.lblText.Text
        End Get
        Set(ByVal Value As String)
            Me.lblText.Text = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Gives direct access to the label for settings that these properties do not pass through.
    ''' </summary>
    Public ReadOnly Property LabelControl() As System.Windows.Forms.Label
        Get
            Return lblText
        End Get
    End Property
End Class
End Namespace
