' Dialog that lets the user pick an Ssfc card or a TypeA card and returns the choice through
' CardType, MaxLength and IsSelectSsfc. A caller that sets IsSelectSsfc to True before showing it
' gets an explanatory label and a disabled TypeA option.
Imports DRADEVIO.bt.Library.UserAuth.Resource
Imports System.Windows.Forms

Namespace GUI
Public Class FSelectSsfc

    Private myCardType As String
    Private myMaxLength As Integer
    Private myIsSelectSsfc As Boolean

    Public Sub New()
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

    Public Property CardType() As String
        Get
            Return myCardType
        End Get
        Set(ByVal Value As String)
            myCardType = Value
        End Set
    End Property

    Public Property MaxLength() As Integer
        Get
            Return myMaxLength
        End Get
        Set(ByVal Value As Integer)
            myMaxLength = Value
        End Set
    End Property

    Public Property IsSelectSsfc() As Boolean
        Get
            Return myIsSelectSsfc
        End Get
        Set(ByVal Value As Boolean)
            myIsSelectSsfc = Value
        End Set
    End Property

    Private Sub myInit()

        ' Caption, control texts and tooltips come from resources keyed by this form's type name.
        CResourceUtility.SetResource(Me, ToolTip1)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult closes a form shown with ShowDialog; the properties keep their
        ' earlier values.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If rdoSsfc.Checked = True Then
            CardType = "Ssfc"
            MaxLength = 255
            IsSelectSsfc = True
        Else
            ' IsSelectSsfc is left as it was, so it reads False here only if it was False on
            ' entry.
            CardType = "TypeA"
            MaxLength = 4
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FSelectSsfc_Load(ByVal sender As Object, _
                                 ByVal e As EventArgs) Handles MyBase.Load

        If IsSelectSsfc = True Then
            lblInfo.Text = String.Format(CResourceUtility.getResource("SsfcInfo"), CResourceUtility.getResource("CardType_SSFC"), CResourceUtility.getResource("CardType_TypeA"))
            rdoTypeA.Enabled = False
        Else
            lblInfo.Text = ""
        End If

    End Sub
End Class
End Namespace
