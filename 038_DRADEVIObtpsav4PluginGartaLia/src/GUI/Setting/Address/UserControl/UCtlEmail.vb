' Edits one e-mail destination and its S/MIME certificate. InitControl sets up the address box and
' creates the message box that certificate loading needs, so it must run before the load button is
' used. ObjectToGUI copies the entry's values into the control, and dispSMimeStatus turns the
' certificate state into the status label and the button states. The load and delete handlers
' change only the private working S/MIME setting. GUIToObject hands the address and a copy of that
' setting back to the caller.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
#End If

Namespace GUI.Setting.Address.UserControl
Partial Public Class UCtlEmail

    '----- メンバー変数 -----
    Private mySmimeSetting As CSMimeSetting = New CSMimeSetting
    Private myOldSmimeSetting As CSMimeSetting = New CSMimeSetting

    ''' <summary>
    ''' Chooses AddressType when a certificate is loaded: True gives "ProgramKey", False gives
    ''' "Abbr".
    ''' </summary>
    Private myBlnPrg As Boolean = False  'プログラム中
    ''' <summary>
    ''' Written into the setting's AddressNo whenever a certificate is loaded.
    ''' </summary>
    Private myAdrNo As String = ""   'アドレス帳番号
    ''' <summary>
    ''' Created in InitControl and cleared on Disposed; the load handler shows its errors through
    ''' it.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' When not empty, any certificate whose expiration date is earlier than this date is refused;
    ''' both values are parsed with CDate.
    ''' </summary>
    Private myDevDate As String
    ''' <summary>
    ''' Set only by ObjectToGUI; dispSMimeStatus uses it to enable or disable both certificate
    ''' buttons.
    ''' </summary>
    Private CanChangeSMIME As Boolean = False

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を InitializeComponent() 呼び出しの後に追加します。
        myInit()

        ' The load button is wired here at run time, while the delete button uses a Handles
        ' clause.
        AddHandler btnSMimeLoad_AcsD.Click, AddressOf btnSMimeLoad_Click

    End Sub

#End Region


    '****************************************************************
    '   機能：  初期設定
    '****************************************************************
    Private Sub myInit()
    End Sub

    '   *********************************************************************************
    '   機能:対象のメンバー変数の値をGUI項目へ表示
    '
    '   引数:(I)　CEmailMode objEmailMode　　対象の変数
    '        (I)　Boolean objSMime　対象の SMime
    '        (I)　Boolean blnProgram　対象の フラグ
    '        (I)　CSMimeSetting objSMimeSetting　S/MIME設定
    '        (I)　String adrNo　アドレス帳番号
    '        (I)　CSMimeSetting objOldSMimeSetting　変更前のS/MIME設定
    '        (I)　String devDate
    '           
    '   戻り値:なし
    '   *********************************************************************************
    Public Sub ObjectToGUI(ByVal objEmailMode As CEmailMode, ByVal objSMime As Boolean, ByVal blnProgram As Boolean, _
                           ByVal objSMimeSetting As CSMimeSetting, ByVal adrNo As String, ByVal objOldSMimeSetting As CSMimeSetting, _
                           ByVal devDate As String)
        txtAddress.Text = objEmailMode.ToInfo
        ' An entry flagged with objSMime locks the address box and, through CanChangeSMIME, both
        ' certificate buttons.
        If objSMime Then
            txtAddress.Enabled = False
            CanChangeSMIME = False
        Else
            txtAddress.Enabled = True
            CanChangeSMIME = True
        End If
        ' The handlers edit this copy; the caller gets the result only through GUIToObject.
        mySmimeSetting = objSMimeSetting.Copy
        myBlnPrg = blnProgram
        myAdrNo = adrNo
        ' Kept as the passed reference, without Copy.
        myOldSmimeSetting = objOldSMimeSetting
        myDevDate = devDate
        ' Runs last because it reads CanChangeSMIME and mySmimeSetting, which are assigned above.
        dispSMimeStatus()

    End Sub


    '   *********************************************************************************
    '   機能:GUIの項目をメンバー変数へ代入
    '
    '   引数:(O)　CEmailMode objEmailMode　　対象の変数
    '        (O)　CSMimeSetting objSMimeSetting　　対象の変数
    '        (O)　Boolean smimeExit　証明書の有無
    '           
    '   戻り値:なし
    '   *********************************************************************************
    Public Sub GUIToObject(ByRef objEmailMode As CEmailMode, ByRef objSMimeSetting As CSMimeSetting, ByRef smimeExit As Boolean)
        objEmailMode.ToInfo = txtAddress.Text
        ' The caller's variable is replaced by a fresh Copy of the working setting, not filled in.
        objSMimeSetting = mySmimeSetting.Copy
        ' Uses the same test as dispSMimeStatus, so after a delete (CertData is Nothing) this
        ' reports False.
        If IsNothing(mySmimeSetting.CertData) OrElse mySmimeSetting.CertData.Length = 0 Then
            smimeExit = False
        Else
            smimeExit = True
        End If
    End Sub
    '----- コントロール初期化処理関連 -----
    '****************************************************************
    '機能   : 初期化
    '引数   :
    '戻り値 :
    '機能説明 : コントロール値の初期化を行う
    '備考   :
    '****************************************************************
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CEmailMode, _
                           ByRef objLabelNecessary As Label, _
                           ByRef objToolTip As ToolTip, ByVal msgTitle As String)
        txtAddress.InitControl(objDefine.ToInfo, PsaInputText.ControlType.Text, lblAddress_Acs, objLabelNecessary, objToolTip)
        ' The load handler calls this object on every error path, so InitControl must run before
        ' any certificate is loaded.
        myMessageBox = New CMessageBox(msgTitle)
    End Sub

    Private Sub btnSMimeDelete_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMimeDelete_AcsD.Click
        ' Only the certificate data is cleared; CertSize, AddressNo and AddressType keep their
        ' last values.
        mySmimeSetting.CertData = Nothing
        dispSMimeStatus()
    End Sub


    ''' <summary>
    ''' Loads the destination's S/MIME certificate from a file: its data goes into the entry's S/MIME
    ''' setting, the mail address in its name becomes the destination's address, and the status shows it.
    ''' A file that is no certificate is refused with Error_SMime_File.
    ''' </summary>
    Private Sub btnSMimeLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using dlgOpen As New OpenFileDialog
            dlgOpen.Filter = "Certificate (*.cer;*.crt;*.der)|*.cer;*.crt;*.der|All (*.*)|*.*"
            ' On cancel the handler returns before any state or status changes.
            If dlgOpen.ShowDialog(Me) <> DialogResult.OK Then
                Return
            End If

            Dim x509 As System.Security.Cryptography.X509Certificates.X509Certificate
            Try
                ' Any exception from reading or parsing the file falls to the Catch below.
                x509 = New System.Security.Cryptography.X509Certificates.X509Certificate(IO.File.ReadAllBytes(dlgOpen.FileName))
                ' The check is skipped when myDevDate is Nothing or empty. If either date fails to
                ' parse, CDate throws, and the Catch shows the same error.
                If myDevDate IsNot Nothing AndAlso myDevDate <> "" AndAlso CDate(x509.GetExpirationDateString) < CDate(myDevDate) Then
                    myMessageBox.ShowErrorMsg("Error_SMime_File", "")
                    Return
                End If
            Catch ex As Exception
                myMessageBox.ShowErrorMsg("Error_SMime_File", "")
                Return
            End Try

            ' The setting is reached only after a successful parse, so a refused file leaves the
            ' earlier certificate in place.
            With mySmimeSetting
                .CertData = x509.GetRawCertData()
                ' Stored as a decimal string of the byte count; for example, a 1200-byte
                ' certificate gives "1200".
                .CertSize = .CertData.Length.ToString
                .AddressNo = myAdrNo
                .AddressType = If(myBlnPrg, "ProgramKey", "Abbr")
            End With

            Dim strAddress As String = GetMailAddressFromCertName(x509.Subject)
            ' A locked address box is never overwritten, and a subject without an E field leaves
            ' the text unchanged.
            If strAddress <> "" AndAlso Me.txtAddress.Enabled Then
                Me.txtAddress.Text = strAddress
            End If
        End Using

        '-------------------------------------------------------------------------------
        '証明書の状態
        '-------------------------------------------------------------------------------
        dispSMimeStatus()
    End Sub

    ''' <summary>
    ''' Shows whether the destination holds an S/MIME certificate (Registered or Unregistered); only
    ''' one that it holds can be deleted.
    ''' </summary>
    Private Sub dispSMimeStatus()
        ' A certificate counts as held only when its data is non-null and has at least one byte.
        Dim blnExist As Boolean = mySmimeSetting.CertData IsNot Nothing AndAlso mySmimeSetting.CertData.Length > 0
        If blnExist Then
            Me.lblSMimeStates.Text = CResource.GetResource("EditMode_Registered", "", "")
        Else
            Me.lblSMimeStates.Text = CResource.GetResource("EditMode_Unregistered", "", "")
        End If
        Me.btnSMimeLoad_AcsD.Enabled = CanChangeSMIME
        ' Delete needs both permission to change and a held certificate, while load needs only
        ' permission.
        Me.btnSMimeDelete_AcsD.Enabled = CanChangeSMIME AndAlso blnExist
    End Sub

    Private Sub UCtlEmail_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Dropping the reference means any later use of the load handler would fail on a null
        ' message box.
        myMessageBox = Nothing
    End Sub

    ''' <summary>
    ''' Splits the subject at commas, then splits each part at "=". It returns the value of the
    ''' first part whose key, trimmed and upper-cased, is "E". For example, "CN=a, E=b" gives "b".
    ''' The value itself is not trimmed.
    ''' </summary>
    Private Function GetMailAddressFromCertName(ByVal cert As String) As String
        Dim map As New Hashtable

        Dim r As String
        Dim kv As String
        Dim kv2() As String
        Try
            For Each kv In cert.Split(","c)
                kv2 = kv.Split("="c)
                ' A part with more than one "=" (an equals sign inside the value) is skipped
                ' rather than parsed.
                If kv2.Length = 2 AndAlso "E".Equals(kv2(0).Trim.ToUpper) Then
                    Return kv2(1)
                End If
            Next
        Catch
        End Try
        ' Returned when no E field matches, and also when an exception is swallowed above.
        Return ""
    End Function


End Class
End Namespace
