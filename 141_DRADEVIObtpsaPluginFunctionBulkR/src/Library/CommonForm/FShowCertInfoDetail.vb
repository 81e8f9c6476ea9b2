' Shows one certificate's issuer, subject, extended usage and validity term in a dialog that works
' in two modes, add and info. The caller picks the mode in the constructor, sets the write-only
' properties, and then shows the form. The Load handler copies those values into the text boxes,
' lays out the buttons for the mode and fills the info label from a resource message. Add mode
' offers OK and Cancel, while info mode offers only a close button.
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.Library
Namespace Library.CommonForm
Public Class FShowCertInfoDetail
    Inherits Form

    ''' <summary>
    ''' Load overwrites this in both branches, so the label always shows the resource text chosen
    ''' there.
    ''' </summary>
    Private myInfomation As String = ""
    Public Enum DialogType
        ShowAdd
        ShowInfo
    End Enum

    Private myIssuer As String = ""
    Public WriteOnly Property Issuer() As String
        Set(ByVal Value As String)
            myIssuer = Value
        End Set
    End Property

    Private myExUsage As String = "" '## 20210609 Add
    Public WriteOnly Property ExUsage() As String
        Set(ByVal Value As String)
            myExUsage = Value
        End Set
    End Property

    '## 20210609 Add End
    Private mySubject As String = ""
    Public WriteOnly Property Subject() As String
        Set(ByVal Value As String)
            mySubject = Value
        End Set
    End Property

    Private myTerm As String = ""
    Public WriteOnly Property Term() As String
        Set(ByVal Value As String)
            myTerm = Value
        End Set
    End Property

    Public WriteOnly Property Infomation() As String
        Set(ByVal Value As String)
            myInfomation = Value
        End Set
    End Property

    ''' <summary>
    ''' Load matches this against six fixed names. Any other value, including an unset one, leaves
    ''' the info label empty.
    ''' </summary>
    Private myCertType As String
    Public WriteOnly Property CertType() As String
        Set(ByVal Value As String)
            myCertType = Value
        End Set
    End Property


    ''' <summary>
    ''' DialogResult is set before Close so that ShowDialog returns OK to the caller.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' Cancel reports its result the same way, so the caller can decline adding the certificate.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Holds the DialogType as an integer, set only by the constructor. The default of 0 equals
    ''' ShowAdd.
    ''' </summary>
    Private myType As Integer = 0
    Private Sub FShowCertInfoDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '2016/04/26 Unified UI Mod Start
        CFormUtility.SetCommonFormStyle(Me, ToolTip1)
        'フォントの設定
        CFormUtility.InitFont(Me.Controls)
        '2016/04/26 Unified UI Mod End

        txtIssuer.Text = myIssuer
        txtSubject.Text = mySubject
        txtExUsage.Text = myExUsage '## 20210609 Add
        txtPeriod.Text = myTerm
        ' Add mode hides the close button and uses one fixed confirmation message, whatever the
        ' certificate type.
        If (CType(myType, DialogType) = DialogType.ShowAdd) Then '追加時、OK/ｷｬﾝｾﾙを表示
            Me.btnClose.Visible = False '2016/04/26 Unified UI Mod
            Me.btnClose.Enabled = False '2016/04/26 Unified UI Mod
            myInfomation = CResourceUtility.GetResourceMessage("CertAddInfomation")
            ' Initial focus goes to Cancel rather than OK.
            Me.ActiveControl = Cancel_Button
        Else                                                 '設定値表示時
            Me.PnlBotton.Visible = False '2016/04/26 Unified UI Mod
            Me.PnlBotton.Enabled = False '2016/04/26 Unified UI Mod
            ' The hidden button panel is moved, and the close button is put at a fixed position in
            ' its place.
            Me.PnlBotton.Location = New Point(9, 324) '2016/04/26 Unified UI Mod
            Me.btnClose.Visible = True '2016/04/26 Unified UI Mod
            Me.btnClose.Enabled = True '2016/04/26 Unified UI Mod
            Me.btnClose.Location = New Point(466, 370) ' 2016/04/26 UnifiedUI Mod
            ' For example, "Root" selects the CertType_ROOT message for the label.
            Select Case myCertType
                Case "Entity"
                    myInfomation = CResourceUtility.GetResourceMessage("CertType_ENTITY")
                Case "Root"
                    myInfomation = CResourceUtility.GetResourceMessage("CertType_ROOT")
                Case "Intermediate"
                    myInfomation = CResourceUtility.GetResourceMessage("CertType_INTERMEDIATE")
                Case "Untrusted"
                    myInfomation = CResourceUtility.GetResourceMessage("CertType_UNTRUSTED")
                Case "RemotePanelRoot"
                    myInfomation = CResourceUtility.GetResourceMessage("CertType_REMOTEPANELROOT")
                Case "RemotePanelIntermediate"
                    myInfomation = CResourceUtility.GetResourceMessage("CertType_REMOTEPANELINTERMEDIATE")
                Case Else
                    myInfomation = ""
            End Select
            Me.ActiveControl = btnClose
        End If
        Me.lblInfo.Text = myInfomation
    End Sub
    ''' <summary>
    ''' Omitting eType opens the dialog in add mode.
    ''' </summary>
    Public Sub New(Optional ByVal eType As DialogType = DialogType.ShowAdd)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myType = CType(eType, Integer)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing also returns OK, so in info mode the caller sees the same result as an OK click.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
