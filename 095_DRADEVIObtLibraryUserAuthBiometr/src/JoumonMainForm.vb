' Runs a biometric enrollment dialog that needs three good device captures for one user and then
' hands the chosen templates back through the IJoumonForm properties. The caller sets UserName and
' StoredTemplateList before ShowDialog. The first Start click opens the device and loads the
' stored templates. Each Start click then starts one capture, and m_Joumon_OnCapture handles its
' result and counts successes. After the third success, captureFinish selects the best template,
' rejects it if it matches a stored template, and keeps both template strings. m_CaptureCount is
' also the row index into the three-row status list.
Imports System.ComponentModel
Imports KMJoumonAPI
Imports System.Resources
Imports System.Globalization
Imports System.Drawing

Imports DRADEVIO.bt.Library.UserAuth



Public Class JoumonMainForm
    Implements IJoumonForm


    ''' <summary>
    ''' Number of successful captures needed; it must equal the three status rows added in initGUI
    ''' because m_CaptureCount indexes them.
    ''' </summary>
    Private Const CAPTURE_COUNT As Integer = 3
    ''' <summary>
    ''' Converted with Convert.ToUInt16 before it reaches Capture, so it must stay within 0 to
    ''' 65535.
    ''' </summary>
    Private Const CAPTURE_TIMEOUT As Integer = 5000
    Private Const MESSAGE_TITLE As String = "Biometric Plugin"

    ''' <summary>
    ''' Declared WithEvents so m_Joumon_OnCapture receives results; created in initDevice and set to
    ''' Nothing when loading templates fails or the form closes.
    ''' </summary>
    Private WithEvents m_Joumon As CJoumonControlClass
    ''' <summary>
    ''' Successful captures in the current round, from 0 to CAPTURE_COUNT; initCaptureStartGui
    ''' resets it to 0.
    ''' </summary>
    Private m_CaptureCount As Integer = 0
    ''' <summary>
    ''' Set only after initDevice fully succeeds, so later Start clicks skip opening the device and
    ''' reloading templates.
    ''' </summary>
    Private m_bolInitDevice As Boolean = False
    Private m_UserName As String
    ''' <summary>
    ''' Read only in initDevice, so a list the caller assigns after the first Start click has no
    ''' effect.
    ''' </summary>
    Private m_StoredTemplateList As Specialized.StringCollection = New Specialized.StringCollection()
    Private m_CapturedStoreTemplate As String
    Private m_CapturedMatchTemplate As String

    Dim rm As ResourceManager

#Region " event hundler "

    Private Sub JoumonMainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load runs inside ShowDialog, so toGui shows whatever UserName the caller set before
        ' showing the form.
        initGUI()
        toGui()

    End Sub

    Private Sub initGUI()

        InitFont(Controls)

        Dim ci As CultureInfo = My.Computer.Info.InstalledUICulture
        ' Walks up the culture parents until a satellite folder exists under the startup path, for
        ' example ja-JP then ja; when the parent is the invariant culture, it switches to English
        ' and stops.
        While Not System.IO.Directory.Exists(System.IO.Path.Combine(Application.StartupPath, ci.Name))
            If ci.Parent.Name.Equals("") Then
                '全ての言語ディレクトリが見つからない場合は英語にする
                My.Application.ChangeUICulture("en")
                Exit While
            Else
                ci = ci.Parent
            End If

        End While

        ltvResult.View = View.Details
        ltvResult.MultiSelect = True				'複数行選択
        ltvResult.GridLines = True					'線表示
        ltvResult.CheckBoxes = False				'チェックボックス非表示
        ltvResult.HideSelection = False				'フォーカス喪失時も選択行表示
        ltvResult.FullRowSelect = True				'行内の全てのカラムを選択
        ltvResult.HoverSelection = False			'ホバー時選択にしない
        ltvResult.HeaderStyle = ColumnHeaderStyle.Nonclickable		'ヘッダークリック不可
        ltvResult.Columns.Add(getResource("STATUSLIST_COL1"), 60, HorizontalAlignment.Left)
        ' The second column takes the list width minus the 60-pixel first column and a 5-pixel
        ' margin, so a width of 300 gives 235.
        ltvResult.Columns.Add(getResource("STATUSLIST_COL2"), ltvResult.Width - 60 - 5, HorizontalAlignment.Left)
        'リソース対応

        Text = getResource("JoumonMainForm")

        label1.Text = getResource("JoumonMainForm_label1")
        label2.Text = getResource("JoumonMainForm_label2")
        label3.Text = getResource("JoumonMainForm_label3")
        btnStart.Text = getResource("JoumonMainForm_btnStart")
        ToolTip1.SetToolTip(btnStart, getResource("JoumonMainForm_btnStart_ToolTip"))
        btnCancel.Text = getResource("JoumonMainForm_btnCancel")
        ToolTip1.SetToolTip(btnCancel, getResource("JoumonMainForm_btnCancel_ToolTip"))

        lblUserName_Acs.Text = getResource("JoumonMainForm_lblUserName_Acs")
        btnStop.Text = getResource("JoumonMainForm_btnStop")
        ToolTip1.SetToolTip(btnStop, getResource("JoumonMainForm_btnStop_ToolTip"))
        lblResult.Text = getResource("JoumonMainForm_lblResult")
        btnOK.Text = getResource("JoumonMainForm_btnOK")
        ToolTip1.SetToolTip(btnOK, getResource("JoumonMainForm_btnOK_ToolTip"))

        Dim lvItem As ListViewItem
        ' One row per capture; the second cell of row m_CaptureCount shows that capture's status.
        lvItem = ltvResult.Items.Add(getResource("STATUSLIST_ROW1"))
        lvItem.SubItems.Add("-")

        lvItem = ltvResult.Items.Add(getResource("STATUSLIST_ROW2"))
        lvItem.SubItems.Add("-")

        lvItem = ltvResult.Items.Add(getResource("STATUSLIST_ROW3"))
        lvItem.SubItems.Add("-")

        ' Stays disabled until captureFinish succeeds.
        btnOK.Enabled = False
    End Sub

    ''' <summary>
    ''' Recursively gives every control and its children the default font while keeping each
    ''' control's own style, such as bold.
    ''' </summary>
    Public Shared Sub InitFont(ByVal targetList As System.Windows.Forms.Control.ControlCollection)

        ' A null collection or a missing default font leaves the fonts unchanged.
        If (targetList Is Nothing) Then
            Exit Sub
        End If

        If (System.Windows.Forms.Control.DefaultFont Is Nothing) Then
            Exit Sub
        End If

        Dim fs As FontStyle
        Dim cl As Control

        For Each cl In targetList

            fs = cl.Font.Style

            cl.Font = New System.Drawing.Font(System.Windows.Forms.Control.DefaultFont, fs)

            InitFont(cl.Controls)

        Next
    End Sub

    Private Sub toGui()
        txtUserName.Text = m_UserName
        lblResultStatus.Text = getResource("RESULT_STATUS_NOREGIST")
    End Sub


    Private Function getSecurityLevelLabel() As String
        Return getResource("SECURITYLEVEL_3")
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Re-enables the buttons that btnStart_Click disabled, then resets the LED whatever the
    ''' capture status.
    ''' </summary>
    Private Sub m_Joumon_OnCapture(ByVal Status As KMJoumonAPI.CaptureStatusEnum) Handles m_Joumon.OnCapture

        btnCancel.Enabled = True
        btnStart.Enabled = True

        m_Joumon.SetLED(CType(110, LEDColorEnum), CType(210, LEDOnOffEnum))

        Select Case Status
            Case CaptureStatusEnum.CaptureStatusOK
                '成功

                '●生体値をテンプレートへ変換
                If Not m_Joumon.CreateTemplate() Then
                    '失敗
                    m_Joumon.Beep()
                    ' A double beep 30 ms apart marks a failure, while success gets a single beep.
                    System.Threading.Thread.Sleep(30)
                    m_Joumon.Beep()
                    ' m_CaptureCount is not advanced, so the next Start retries the same row.
                    ltvResult.Items(m_CaptureCount).SubItems(1).Text = getResource("ITEM_STATUS_RESTART")
                    btnStart.Focus()
                    Return
                End If


                m_Joumon.Beep()

                ltvResult.Items(m_CaptureCount).SubItems(1).Text = getResource("ITEM_STATUS_OK")
                ' After the second success the count becomes 2 and row 2 is marked; after the
                ' third it becomes 3, which is past the last row, so only captureFinish runs.
                m_CaptureCount += 1

                If m_CaptureCount < CAPTURE_COUNT Then
                    '次のキャプチャーへ
                    ltvResult.Items(m_CaptureCount).SubItems(1).Text = getResource("ITEM_STATUS_START")
                    btnStart.Focus()
                Else
                    '○キャプチャー回数終了
                    If Not captureFinish() Then
                        'キャプチャーをはじめから
                        initCaptureStartGui()
                        ' initCaptureStartGui has reset the count to 0, so the user repeats all
                        ' three captures.
                        btnStart.Focus()
                    Else
                        '登録成功
                        btnOK.Focus()
                    End If
                End If

            Case CaptureStatusEnum.CaptureStatusNG
                '失敗（手が不自然に動いた場合など）
                m_Joumon.Beep()
                System.Threading.Thread.Sleep(30)
                m_Joumon.Beep()
                ' Same retry handling as a failed template conversion.
                ltvResult.Items(m_CaptureCount).SubItems(1).Text = getResource("ITEM_STATUS_RESTART")
                btnStart.Focus()
            Case Else
                'ありえない

                m_Joumon.Beep()
                System.Threading.Thread.Sleep(30)
                m_Joumon.Beep()
                ltvResult.Items(m_CaptureCount).SubItems(1).Text = getResource("ITEM_STATUS_RESTART")
                btnStart.Focus()
        End Select
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click

        Try

            ' Blocks a second capture or closing while one is in progress; every failure path
            ' below turns both buttons back on.
            btnCancel.Enabled = False
            btnStart.Enabled = False

            If Not m_bolInitDevice Then
                If Not initDevice() Then
                    ltvResult.Items(m_CaptureCount).SubItems(1).Text = getResource("ITEM_STATUS_NG_CONNECT_DEVICE")
                    btnCancel.Enabled = True
                    btnStart.Enabled = True
                    Return
                End If
            End If

            ' The LED and beep calls also serve as a connection check, and a False return from
            ' either is reported as a connection failure.
            If Not m_Joumon.SetLED(CType(130, LEDColorEnum), CType(230, LEDOnOffEnum)) Then
                ltvResult.Items(m_CaptureCount).SubItems(1).Text = getResource("ITEM_STATUS_NG_CONNECT_DEVICE")
                btnCancel.Enabled = True
                btnStart.Enabled = True
                Return
            End If

            If Not m_Joumon.Beep() Then
                ltvResult.Items(m_CaptureCount).SubItems(1).Text = getResource("ITEM_STATUS_NG_CONNECT_DEVICE")
                btnCancel.Enabled = True
                btnStart.Enabled = True
                Return
            End If

            ltvResult.Items(m_CaptureCount).SubItems(1).Text = getResource("ITEM_STATUS_IN_CAPTURE")
            ' The result is handled in m_Joumon_OnCapture, which re-enables the buttons.
            m_Joumon.Capture(Convert.ToUInt16(CAPTURE_TIMEOUT))
        Catch ex As Exception


            ' Any exception, including one from initDevice, is shown as a connection failure on
            ' the current row; m_bolInitDevice keeps its previous value.
            ltvResult.Items(m_CaptureCount).SubItems(1).Text = getResource("ITEM_STATUS_NG_CONNECT_DEVICE")
            btnCancel.Enabled = True
            btnStart.Enabled = True
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Builds a new control object on each call, opens it, sets the security level and loads every
    ''' stored template so VerifyMatchN in captureFinish can detect duplicates. An empty list just
    ''' skips the loop.
    ''' </summary>
    Private Function initDevice() As Boolean

        m_Joumon = New CJoumonControlClass()

        m_Joumon.InitDevice()

        If m_Joumon.OpenDevice() = False Then
            Return (False)
        End If

        '●認証モードに設定
        m_Joumon.SecurityLevel = CType(30, SecurityLevelEnum)

        '●現在登録されているテンプレートをセット
        For Each StoredTemplate As String In m_StoredTemplateList
            ' If any stored template is rejected, the device is closed and dropped, so the next
            ' Start click begins again with a new instance.
            If m_Joumon.AddStoredTemplateForVerify(StoredTemplate) = False Then
                m_Joumon.CloseDevice()
                m_Joumon = Nothing
                Return (False)
            End If
        Next

        m_bolInitDevice = True

        Return (True)
    End Function


    ''' <summary>
    ''' Runs after the third success. Every return path calls Clear, so the next round starts with
    ''' an empty capture buffer.
    ''' </summary>
    Private Function captureFinish() As Boolean

        '●キャプチャー終了
        Dim CapturedStoreTemplate As String
        Dim CapturedMatchTemplate As String

        '●一番いいテンプレートを選択
        If Not m_Joumon.SelectValidTemplate Then
            '失敗は少ないと思うが
            lblResultStatus.Text = getResource("RESULT_STATUS_NG_SELECT_TEMPLATE")
            MessageBox.Show(getResource("RESULT_STATUS_NG_SELECT_TEMPLATE"), MESSAGE_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            m_Joumon.Clear()
            Return (False)
        End If

        '●重複指紋チェック
        If m_Joumon.VerifyMatchN() Then
            ' A True result from VerifyMatchN means the new finger matched a template loaded in
            ' initDevice, so the enrollment is refused.
            lblResultStatus.Text = getResource("RESULT_STATUS_NG_DUPLICATE")
            MessageBox.Show(getResource("RESULT_STATUS_NG_DUPLICATE"), MESSAGE_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            m_Joumon.Clear()
            Return (False)
        End If

        '●キャプチャー成功

        CapturedStoreTemplate = m_Joumon.GetValidStoredTemplate()
        CapturedMatchTemplate = m_Joumon.GetValidMatchingTemplate()

        m_CapturedStoreTemplate = CapturedStoreTemplate
        m_CapturedMatchTemplate = CapturedMatchTemplate

        ' The templates are read before Clear because Clear empties the device's capture buffer.
        m_Joumon.Clear()

        lblResultStatus.Text = getResource("RESULT_STATUS_SUCCESS")

        ' Disabling Start prevents a finished enrollment from being overwritten, leaving only OK
        ' or Cancel.
        btnStart.Enabled = False
        btnOK.Enabled = True

        Return (True)

    End Function

    ''' <summary>
    ''' Returns to the first capture: the count and rows are reset and OK is disabled again.
    ''' </summary>
    Private Sub initCaptureStartGui()
        m_CaptureCount = 0

        ltvResult.Items(0).SubItems(1).Text = getResource("ITEM_STATUS_START")
        ltvResult.Items(1).SubItems(1).Text = "-"
        ltvResult.Items(2).SubItems(1).Text = "-"

        lblResultStatus.Text = getResource("RESULT_STATUS_NOREGIST")
        btnOK.Enabled = False
    End Sub

    ''' <summary>
    ''' Closes the device on every close path; an exception from CloseDevice is ignored so it cannot
    ''' stop the form from closing.
    ''' </summary>
    Private Sub JoumonMainForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not m_Joumon Is Nothing Then
            Try
                m_Joumon.CloseDevice()
                m_Joumon = Nothing
            Catch ex As Exception

            End Try
        End If
    End Sub

    ' エラー メッセージは、アプリケーション リソースを参照する必要があります
    Private Function getResource(ByVal resourceID As String) As String
        ' Any exception during lookup returns an empty string, so a resource failure leaves blank
        ' text instead of an error.
        Try
            Dim errorTxt As String
            errorTxt = My.Resources.ResourceManager.GetString(resourceID)
            Return errorTxt
        Catch ex As Exception
            Return ""
        Finally

        End Try
    End Function

#Region " IJoumonForm "
    ''' <summary>
    ''' The caller reads this after DialogResult.OK; captureFinish sets it.
    ''' </summary>
    Public Property CapturedMatchTemplate() As String Implements IJoumonForm.CapturedMatchTemplate
        Get
            Return m_CapturedMatchTemplate
        End Get
        Set(ByVal Value As String)
            m_CapturedMatchTemplate = Value
        End Set

    End Property

    Public Property CapturedStoreTemplate() As String Implements IJoumonForm.CapturedStoreTemplate
        Get
            Return m_CapturedStoreTemplate
        End Get
        Set(ByVal Value As String)
            m_CapturedStoreTemplate = Value
        End Set
    End Property

    ''' <summary>
    ''' Passes the call to Form.ShowDialog so the interface can show the form; Load and initGUI run
    ''' during this call.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult Implements IJoumonForm.ShowDialog
        Return MyBase.ShowDialog(owner)
    End Function

    ''' <summary>
    ''' Replacing the list only matters before the first Start click, because initDevice reads it
    ''' once.
    ''' </summary>
    Public Property StoredTemplateList() As System.Collections.Specialized.StringCollection Implements IJoumonForm.StoredTemplateList
        Get
            Return m_StoredTemplateList
        End Get
        Set(ByVal Value As System.Collections.Specialized.StringCollection)
            m_StoredTemplateList = Value
        End Set
    End Property

    Public Property UserName() As String Implements IJoumonForm.UserName
        Get
            Return m_UserName
        End Get
        Set(ByVal Value As String)
            m_UserName = Value
        End Set
    End Property
#End Region
End Class
