' Plug-ins 176, 171, 035 and 169 compile this file too, with IT5PH42PLUGIN, ICARUSPH10PLUGIN, DENEBRENNEVOPH10PLUGIN or GSMIOPPH10PLUGIN defined: their device data are V6.1.3's, V6.5's, V7.1's and V3.4.5's (MfpData).
#If IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf ICARUSPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#ElseIf GSMIOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#End If

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Edits the e-mail part of an address-book entry: the destination address and its S/MIME
''' certificate. InitControl sets up the input box and the message box once, then ObjectToGUI loads
''' an entry and GUIToObject writes the edits back. Load and delete buttons change the private
''' S/MIME setting held in mySmimeSetting, and dispSMimeStatus redraws the status label and button
''' states after each change. When the entry already has S/MIME set, the address and both buttons
''' stay locked.
''' </summary>
Public Class UCtlEmail

    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
    ' メンバー変数
    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
    Private mySmimeSetting As New MfpData.Device.Address.Parameter.CSMimeSetting
    Private myOldSmimeSetting As New MfpData.Device.Address.Parameter.CSMimeSetting
    Private myBlnPrg As Boolean = False
    Private myAdrNo As String = ""
    Private myMessageBox As Library.CMessageBox
    Private myDevDate As String

    ''' <summary>
    ''' False when the entry already has S/MIME. It then disables the address box and both S/MIME
    ''' buttons. It is set only by ObjectToGUI.
    ''' </summary>
    Private CanChangeSMIME As Boolean = False

    Public Sub New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化(InitializeComponentの後に記述する。)
        myInit()
        ' The load button has no Handles clause, so its handler is attached here, once per control
        ' instance.
        AddHandler btnSMimeLoad_AcsD.Click, AddressOf btnSMimeLoad_Click
    End Sub

    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
    ' 概要　：初期化処理
    '　機能　：
    '　備考　：
    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
    Private Sub myInit()

    End Sub

    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
    ' 概要　：オブジェクトのデータをGUIへ
    '　機能　：
    '　備考　：
    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
    Public Sub ObjectToGUI(ByVal objEmailMode As MfpData.Device.Address.Parameter.CEmailMode, _
                           ByVal objSMime As Boolean, _
                           ByVal blnProgram As Boolean, _
                           ByVal objSMimeSetting As MfpData.Device.Address.Parameter.CSMimeSetting, _
                           ByVal adrNo As String, _
                           ByVal objOldSMimeSetting As MfpData.Device.Address.Parameter.CSMimeSetting,
                           ByVal devDate As String)
        With objEmailMode
            txtAddress.Text = .ToInfo
        End With
        ' An entry with S/MIME on keeps its address fixed and cannot load or delete a certificate.
        If objSMime = True Then
            txtAddress.Enabled = False
            CanChangeSMIME = False
        Else
            txtAddress.Enabled = True
            CanChangeSMIME = True
        End If
        mySmimeSetting = objSMimeSetting.Copy()
        myBlnPrg = blnProgram
        myAdrNo = adrNo
        myOldSmimeSetting = objOldSMimeSetting
        myDevDate = devDate
        ' Runs last because it reads CanChangeSMIME and mySmimeSetting, both set just above.
        Call dispSMimeStatus()
    End Sub

    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
    ' 概要　：GUIのデータをオブジェクトへ
    '　機能　：
    '　備考　：
    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
    Public Sub GUIToObject(ByRef objEmailMode As MfpData.Device.Address.Parameter.CEmailMode, _
                           ByRef objSMimeSetting As MfpData.Device.Address.Parameter.CSMimeSetting, _
                           ByRef smimeExit As Boolean)
        With objEmailMode
            .ToInfo = txtAddress.Text
        End With
        ' The caller receives a Copy of the edited setting through ByRef.
        objSMimeSetting = mySmimeSetting.Copy
        ' A Nothing or zero-length CertData both count as no certificate, the same test
        ' dispSMimeStatus uses.
        If IsNothing(mySmimeSetting.CertData) OrElse (mySmimeSetting.CertData.Length = 0) Then
            smimeExit = False
        Else
            smimeExit = True
        End If
    End Sub

    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
    ' 概要　：初期化処理(画面表示時に1度呼ばれる)
    '　機能　：
    '　備考　：
    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CEmailMode,
                           ByRef objLabelNecessary As Label,
                           ByRef objToolTip As ToolTip,
                           ByVal msgTitle As String,
                           ByVal IsInstalledHdd As Boolean)
        txtAddress.InitControl(objDefine.ToInfo, _
                               GUI.UserComponent.PsaInputText.ControlType.Text, _
                               lblAddress_Acs, _
                               objLabelNecessary, _
                               objToolTip)

        ' The load handler reports errors through this box, so InitControl must run before a load
        ' can fail.
        myMessageBox = New Library.CMessageBox(msgTitle)

        ' Without an installed HDD, the whole S/MIME group is disabled.
        grpSMime.Enabled = IsInstalledHdd
    End Sub


#Region "S/MIME"
    Private Sub btnSMimeDelete_AcsD_Click(sender As System.Object, e As System.EventArgs) Handles btnSMimeDelete_AcsD.Click
        ' Only CertData is cleared. CertSize, AddressNo and AddressType keep their last values.
        mySmimeSetting.CertData = Nothing
        Call dispSMimeStatus()
    End Sub

    ''' <summary>
    ''' Loads the destination's S/MIME certificate from a file: its data goes into the entry's S/MIME
    ''' setting, the mail address in its name becomes the destination's address, and the status shows it.
    ''' A file that is no certificate, or one expired at the device's date, is refused with Error_SMime_File.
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
                ' The expiry check is skipped when no device date was given. CDate parses both
                ' strings with the current culture; a string it cannot parse throws into the Catch
                ' below and shows the same error.
                If myDevDate IsNot Nothing AndAlso myDevDate <> "" AndAlso CDate(x509.GetExpirationDateString) < CDate(myDevDate) Then
                    myMessageBox.ShowErrorMsg("Error_SMime_File", "")
                    Return
                End If
            Catch ex As Exception
                myMessageBox.ShowErrorMsg("Error_SMime_File", "")
                Return
            End Try

            With mySmimeSetting
                .CertData = x509.GetRawCertData()
                ' CertSize is the byte count as text, e.g. a 900-byte certificate gives "900".
                .CertSize = .CertData.Length.ToString
                .AddressNo = myAdrNo
                ' "ProgramKey" when ObjectToGUI got blnProgram True, otherwise "Abbr".
                .AddressType = If(myBlnPrg, "ProgramKey", "Abbr")
            End With

            Dim strAddress As String = GetMailAddressFromCertName(x509.Subject)
            ' The address is replaced only when the subject holds an E= part and the box is
            ' editable.
            If strAddress <> "" AndAlso Me.txtAddress.Enabled Then
                Me.txtAddress.Text = strAddress
            End If
        End Using

        Call dispSMimeStatus()
    End Sub

    ''' <summary>
    ''' Shows whether the destination holds an S/MIME certificate (Registered or Unregistered); only
    ''' one that it holds can be deleted.
    ''' </summary>
    Private Sub dispSMimeStatus()
        Dim blnExist As Boolean = mySmimeSetting.CertData IsNot Nothing AndAlso mySmimeSetting.CertData.Length > 0
        If blnExist Then
            Me.lblSMimeStates.Text = Library.CResource.GetResource("EditMode_Registered", "", "")
        Else
            Me.lblSMimeStates.Text = Library.CResource.GetResource("EditMode_Unregistered", "", "")
        End If
        Me.btnSMimeLoad_AcsD.Enabled = CanChangeSMIME
        ' Delete needs both an editable entry and a stored certificate.
        Me.btnSMimeDelete_AcsD.Enabled = CanChangeSMIME AndAlso blnExist
    End Sub

    Private Sub UCtlEmail_Disposed(sender As System.Object, e As System.EventArgs) Handles Me.Disposed
        ' Drops the message box reference when the control is disposed.
        myMessageBox = Nothing
    End Sub
    Private Function GetMailAddressFromCertName(cert As String) As String
        Dim temp() As String
        Dim result As String
        Dim arraCert() As String
        Dim hashCert As New Hashtable
        Try
            arraCert = cert.Split(",")
            For Each item As String In arraCert
                temp = item.Split("=")
                If temp.Length = 2 AndAlso "E".Equals(temp(0).Trim().ToUpper()) Then
                    result = temp(1)
                    ' Leaves the Try with the match, skipping the reset to "" below. Any exception
                    ' also yields "".
                    Exit Try
                End If
            Next
            result = ""
        Catch ex As Exception
            result = ""
        End Try
        Return result
    End Function
#End Region

End Class
End Namespace
