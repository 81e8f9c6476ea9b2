' Modal dialog that collects a user ID and password for a device and, on OK, runs an import
' through Process.OldDeviceImport using the controller's request and data objects. The caller
' builds it with a CDeviceImportController, then sets DeviceName and IPAddress before the form
' loads, because the Load handler uses the device name to size the password field and to decide
' whether the user ID box is shown. The OK handler maps the import's integer result to a message
' key. On failure it shows an error and keeps the dialog open; on success it sets DialogResult.OK.
Option Strict On
Namespace GUI
Public Class frmInputPassword
    ''' <summary>
    ''' Shared controller that supplies the request (import item, request items, help path, message
    ''' title) and the data objects handed to the import.
    ''' </summary>
    Dim myDeviceImportController As CDeviceImportController
    ''' <summary>
    ''' Set through DeviceName; chooses the password length and the user ID visibility in Load, and
    ''' is passed to the abbreviation import.
    ''' </summary>
    Dim myDeviceName As String
    ''' <summary>
    ''' Set through IPAddress; passed to both import calls.
    ''' </summary>
    Dim myIPAddress As String

    Public Sub New(ByVal _DeviceImportController As CDeviceImportController)
        MyBase.New()

        'この呼び出しはWindows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit(_DeviceImportController)
    End Sub

    Public WriteOnly Property DeviceName() As String
        Set(ByVal Value As String)
            myDeviceName = Value
        End Set
    End Property

    Public WriteOnly Property IPAddress() As String
        Set(ByVal Value As String)
            myIPAddress = Value
        End Set
    End Property


    ''' <summary>
    ''' フォームに関する初期化処理群
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit(ByVal _DeviceImportController As CDeviceImportController)
        Try
            ' Stored first because SetFormStyle below reads the help path from this controller's
            ' request.
            myDeviceImportController = _DeviceImportController

            'フォームのプロパティ初期設定
            Me.InitFormProperty()

            'コントロールのプロパティ初期設定
            Me.InitControlProperty()

            'フォーム及びコントロールに対してヘルプ、ツールチップの設定
            Library.FormControl.FormInit.SetFormStyle(Me, Library.FormControl.FormInit.FormSizeType.Size_400_180, Me.btnOK, Me.btnCancel, Me.HelpProvider1, myDeviceImportController.Request.CommonSetting.HelpPath, Me.ToolTip1, False, False)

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
            ' Enter triggers OK and Esc triggers Cancel, and with the control box hidden there is
            ' no title-bar close button.
            .AcceptButton = Me.btnOK
            .CancelButton = Me.btnCancel
            .ControlBox = False
            .StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        End With
    End Sub
    ''' <summary>
    ''' フォームのコントロールのプロパティの初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControlProperty()
        With Me.txtUserID_Acs
            .CharacterType = 15
        End With
        With Me.txtPassWord_Acs
            .CharacterType = 15
        End With
    End Sub

    Private Sub frmInputPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'パスワード入力文字数
        Select Case myDeviceName
            Case "CN3101E"
                Me.txtPassWord_Acs.MaxLength = 4
            Case "ARMADA", "A4MFCS", "NDL3S4S"
                Me.txtPassWord_Acs.MaxLength = 8
            Case Else
                Me.txtPassWord_Acs.MaxLength = 255
        End Select
        ' Only the three listed devices use a user ID. For the others the box is hidden and the
        ' form is shortened by 25 pixels to close the gap, but the hidden box's text is still
        ' passed as the user ID.
        Select Case myDeviceName
            Case "DI850", "8050", "TERRA"
                Me.txtUserID_Acs.Enabled = True
            Case Else
                Me.txtUserID_Acs.Visible = False
                Me.Height = Me.Height - 25
        End Select
    End Sub

    Private Function GetUserID() As String
        Return Me.txtUserID_Acs.Text
    End Function

    Private Function GetUserPassword() As String
        Return Me.txtPassWord_Acs.Text
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim dispMsg As New Library.FormControl.Popup.DispMsgBox(myDeviceImportController.Request.CommonSetting.MessageBoxTitle)
        Dim importDev As Process.OldDeviceImport = New Process.OldDeviceImport()
        Dim msgResult As Integer
        Dim retMsg As String
        retMsg = ""

        ' Disabling the form blocks a second click while the import runs; it is re-enabled at the
        ' end whether or not the import failed.
        Me.Enabled = False

        Try
            Me.Cursor = Cursors.WaitCursor          ' カーソルを時計にする

            'インポート
            Select Case myDeviceImportController.Request.ImportItem
                Case Constant.Fixed.EImportItem.TRACK
                    'データ取得
                    With myDeviceImportController
                        ' Passes the credentials together with the controller's DeviceTrackData
                        ' and track request items.
                        msgResult = importDev.DataImport_Track(myIPAddress _
                                        , GetUserID() _
                                        , GetUserPassword() _
                                        , .DeviceTrackData _
                                        , myDeviceImportController.Request.TrackRequestItems)
                    End With
                Case Constant.Fixed.EImportItem.ABBR
                    'データ取得
                    With myDeviceImportController
                        ' Unlike the track import, this call also needs the device name and the
                        ' form's window handle.
                        msgResult = importDev.DataImport_Abbr(myDeviceName _
                                        , myIPAddress _
                                        , GetUserID() _
                                        , GetUserPassword() _
                                        , .DeviceAbbrData _
                                        , myDeviceImportController.Request.AbbrRequestItems _
                                        , Me.Handle)
                    End With
                Case Constant.Fixed.EImportItem.USER
                    ' User未実装
            End Select

            ' msgResult starts at 0, so an import item that no case above handles counts as
            ' success. Codes: 0 is success, 9 is no data, 65 is a bad login, and anything else is
            ' a generic load error.
            Select Case msgResult
                Case 0 'OK
                    retMsg = ""
                Case 9 'データなし
                    retMsg = "Message_No_Data"
                Case 65 'ユーザー・パスワードが間違っている
                    retMsg = "Message_ErrorLogin"
                Case Else
                    retMsg = "Message_ErrorLoadMissing"
            End Select

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' An exception from either import is reported the same way as an unknown return code.
            retMsg = "Message_ErrorLoadMissing"
        Finally
            Me.Cursor = Cursors.Default
            importDev = Nothing

            ' Setting DialogResult closes the modal dialog only on success; on error the message
            ' is shown and the dialog stays open so the user can retry.
            If retMsg <> "" Then
                dispMsg.ShowErrorMsg(retMsg, "")
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
            dispMsg = Nothing
        End Try

        Me.Enabled = True
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Library.FormControl.FormInit.DoShowHelp(Me, Me.HelpProvider1)
    End Sub

    Private Sub frmInputPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 is turned into a Cancel result explicitly, because the control box is hidden.
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub


End Class
End Namespace
