' Edits one address entry's e-mail destination and its S/MIME certificate. ObjectToGUI fills the
' address box and stores a copy of the S/MIME setting, the load and delete buttons change that
' stored setting, and GUIToObject hands the address and a copy of the setting back. Each change
' ends in dispSMimeStatus, which refreshes the status label and the two buttons. InitControl
' creates the message box that reports a rejected certificate, so it has to run before a file can
' be loaded. The expiry check on load uses the device date that ObjectToGUI stored.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Namespace GUI.Setting.Address.UserControl
Public Class UCtlEmail

    ''' <summary>
    ''' Working S/MIME setting that the buttons edit. ObjectToGUI replaces it, and GUIToObject reads
    ''' from it.
    ''' </summary>
    Private mySmimeSetting As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CSMimeSetting
    Private myOldSmimeSetting As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CSMimeSetting
    Private myBlnPrg As Boolean = False
    Private myAdrNo As String = ""
    Private myMessageBox As CMessageBox

    Private myDevDate As String

#Region "Initフラグ"
    ''' <summary>
    ''' True only when ObjectToGUI was told the entry is not in S/MIME mode. It gates both
    ''' certificate buttons in dispSMimeStatus.
    ''' </summary>
    Private CanChangeSMIME As Boolean = False

#End Region
    Public Sub New()
        MyBase.New()

        '    このコンポーネントをコンポーネントの一覧に込めるための処理は
        '    コンポーネント デザイナで必要です。
        InitializeComponent()

        '    Initialization は InitializeComponent() 呼び出しを必要とします。
        Call myInit()
        ' The load button is wired here instead of with a Handles clause, so its handler takes no
        ' part in designer wiring.
        AddHandler btnSMimeLoad_AcsD.Click, AddressOf btnSMimeLoad_Click
    End Sub

    '------------------------------------------
    '   初期化
    '------------------------------------------
    Private Sub myInit()
    End Sub

    '------------------------------------------
    '   オブジェクト -> GUI
    '------------------------------------------
    Public Sub ObjectToGUI(ByVal objEmailMode As DataObjectV62.Device.Address.Parameter.CEmailMode, _
                           ByVal objSMime As Boolean, _
                           ByVal blnProgram As Boolean, _
                           ByVal objSMimeSetting As DataObjectV62.Device.Address.Parameter.CSMimeSetting, _
                           ByVal adrNo As String, _
                           ByVal objOldSMimeSetting As DataObjectV62.Device.Address.Parameter.CSMimeSetting, _
                           ByVal devDate As String)

        '==============================================
        ' パラメータ保存（CSMimeSetting離れへの対応）
        '==============================================
        With objEmailMode
            ' [E-mail設定]
            ' E-mailアドレス : TextBox(maxlength=32767)
            txtAddress.Text = .ToInfo
        End With

        ' With objSMime True, the address box is locked and dispSMimeStatus disables both load and
        ' delete. So neither the address nor the certificate can change.
        If objSMime Then
            txtAddress.Enabled = False
            CanChangeSMIME = False
        Else
            txtAddress.Enabled = True
            CanChangeSMIME = True
        End If

        ' The status shown next is computed from this stored setting, so it has to be stored
        ' before dispSMimeStatus runs.
        mySmimeSetting = objSMimeSetting.Copy
        myBlnPrg = blnProgram
        myAdrNo = adrNo
        myOldSmimeSetting = objOldSMimeSetting
        myDevDate = devDate

        '==============================================
        ' SMIME状態表示
        '==============================================
        dispSMimeStatus()
    End Sub

    '------------------------------------------
    '   GUI -> オブジェクト
    '------------------------------------------
    Public Sub GUIToObject(ByRef objEmailMode As DataObjectV62.Device.Address.Parameter.CEmailMode, _
                            ByRef objSMimeSetting As DataObjectV62.Device.Address.Parameter.CSMimeSetting, _
                           ByRef smimeExit As Boolean)

        '==============================================
        ' パラメータ保存（CSMimeSetting離れへの対応）
        '==============================================
        With objEmailMode
            ' [E-mail設定]
            ' E-mailアドレス : TextBox(maxlength=32767)
            .ToInfo = txtAddress.Text
        End With

        ' smimeExit reports whether certificate data is held. After a delete, CertData is Nothing,
        ' so the result is False. After a load, it is True.
        objSMimeSetting = mySmimeSetting.Copy

        If IsNothing(mySmimeSetting.CertData) OrElse mySmimeSetting.CertData.Length = 0 Then
            smimeExit = False
        Else
            smimeExit = True
        End If

    End Sub

    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CEmailMode, _
                           ByRef objLabelNecessary As Label, _
                           ByRef objToolTip As ToolTip, ByVal msgTitle As String, ByVal IsInstalledHdd As Boolean)
        txtAddress.InitControl(objDefine.ToInfo, _
                               UserComponent.PsaInputText.ControlType.Input, _
                               lblAddress_Acs, objLabelNecessary, objToolTip)

        myMessageBox = New CMessageBox(msgTitle)

        ' The whole S/MIME group is usable only when an HDD is installed.
        grpSMime.Enabled = IsInstalledHdd

    End Sub

    'SMIME証明書削除
    Private Sub btnSMimeDelete_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMimeDelete_AcsD.Click

        '削除処理
        mySmimeSetting.CertData = Nothing
        ' Only CertData is cleared. CertSize, AddressNo and AddressType keep their old values,
        ' while the status switches to Unregistered and delete becomes disabled.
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
            If dlgOpen.ShowDialog(Me) <> DialogResult.OK Then
                Return
            End If

            Dim x509 As System.Security.Cryptography.X509Certificates.X509Certificate
            Try
                x509 = New System.Security.Cryptography.X509Certificates.X509Certificate(IO.File.ReadAllBytes(dlgOpen.FileName))
                ' The expiry test runs only when a device date is known. A certificate that
                ' expires before that date is refused. If either date fails CDate, the catch below
                ' shows the same error.
                If myDevDate IsNot Nothing AndAlso myDevDate <> "" AndAlso CDate(x509.GetExpirationDateString) < CDate(myDevDate) Then
                    myMessageBox.ShowErrorMsg("Error_SMime_File", "")
                    Return
                End If
            Catch ex As Exception
                myMessageBox.ShowErrorMsg("Error_SMime_File", "")
                Return
            End Try

            With mySmimeSetting
                ' CertSize holds the byte count as text, so 1200 bytes gives "1200". AddressType
                ' is "ProgramKey" when the entry was opened as a program, otherwise "Abbr".
                .CertData = x509.GetRawCertData()
                .CertSize = .CertData.Length.ToString
                .AddressNo = myAdrNo
                .AddressType = If(myBlnPrg, "ProgramKey", "Abbr")
            End With

            Dim strAddress As String = GetMailAddressFromCertName(x509.Subject)
            ' The address is overwritten only when the subject carries an E= part and the box is
            ' editable. If there is no E= part, the typed address stays.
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
        ' A zero-length array counts as no certificate, the same as Nothing, which matches the
        ' test in GUIToObject.
        Dim blnExist As Boolean = mySmimeSetting.CertData IsNot Nothing AndAlso mySmimeSetting.CertData.Length > 0
        If blnExist Then
            Me.lblSMimeStates.Text = CResource.GetResource("EditMode_Registered", "", "")
        Else
            Me.lblSMimeStates.Text = CResource.GetResource("EditMode_Unregistered", "", "")
        End If
        Me.btnSMimeLoad_AcsD.Enabled = CanChangeSMIME
        ' Delete is offered only when changes are allowed and a certificate is actually held.
        Me.btnSMimeDelete_AcsD.Enabled = CanChangeSMIME AndAlso blnExist
    End Sub

    Private Sub UCtlEmail_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If myMessageBox IsNot Nothing Then
            myMessageBox = Nothing
        End If
    End Sub

    Private Function GetMailAddressFromCertName(ByVal cert As String) As String
        Dim arr As String()
        Dim o As String
        Dim ca() As String
        Dim certname As New Hashtable

        Try
            ' The subject is split on commas and then on "=". The value of the first part whose
            ' trimmed, upper-cased key is "E" is returned untrimmed, so "CN=A, E=B" gives "B". A
            ' part containing a second "=" is skipped, and any exception gives "".
            ca = cert.Split(",")
            For Each o In ca
                arr = o.Split("=")
                If (arr.Length = 2) AndAlso ("E".Equals(arr(0).Trim.ToUpper)) Then
                    Return arr(1)
                End If
            Next
            Return ""
        Catch
            Return ""
        End Try
    End Function
End Class
End Namespace
