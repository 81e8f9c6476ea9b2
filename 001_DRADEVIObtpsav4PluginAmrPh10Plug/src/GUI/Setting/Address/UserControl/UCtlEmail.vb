' A user control for editing an address entry's e-mail destination and its S/MIME certificate.
' ObjectToGUI fills the address box and a working copy of the S/MIME setting, and GUIToObject
' hands back the edited text and a fresh copy of that setting. Between those calls, the load and
' delete buttons change only the working copy, and dispSMimeStatus redraws the status label and
' button states after each change. InitControl must run before a certificate is loaded, because
' the load handler reports errors through the message box it creates.
Imports ICCardImportLib
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Address.Parameter.Abbr
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Common.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Common

Namespace GUI.Setting.Address.UserControl
Public Class UCtlEmail
    '-----------------------------------------------------------------------------------
    'FUNCTION::::UserControlのコンストラクタ
    '-----------------------------------------------------------------------------------
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で、初期化を追加します。
        myInit()

        ' The load button is wired here by AddHandler, while the delete button is wired through
        ' its Handles clause.
        AddHandler btnSMimeLoad_AcsD.Click, AddressOf btnSMimeLoad_Click

    End Sub

#Region "メンバー変数"
    ''' <summary>
    ''' This is the working copy that load and delete change. It is replaced by a copy in
    ''' ObjectToGUI, so the caller's object is untouched until GUIToObject.
    ''' </summary>
    Private mySmimeSetting As New CSMimeSetting
    ''' <summary>
    ''' ObjectToGUI stores the caller's reference here, not a copy.
    ''' </summary>
    Private myOldSmimeSetting As New CSMimeSetting
    ''' <summary>
    ''' When True, a loaded certificate is tagged "ProgramKey"; otherwise it is tagged "Abbr".
    ''' </summary>
    Private myBlnPrg As Boolean = False
    ''' <summary>
    ''' This number is stamped into the working setting's AddressNo on each certificate load.
    ''' </summary>
    Private myAdrNo As String = ""
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' The device date as text, parsed with CDate against the certificate's expiry. When it is
    ''' Nothing or empty, no expiry check is made.
    ''' </summary>
    Private myDevDate As String
    '----------------------------------------------------------------------------------
    'テナントのSMIMEが変更可能かどうか
    '----------------------------------------------------------------------------------
    Private CanChangeSMIME As Boolean = False
#End Region

#Region "プロパティ"

#End Region

#Region "publicメソッド"

    '-----------------------------------------------------------------------------------
    'FUNCTION::::Object ⇒ GUI変換処理
    '-----------------------------------------------------------------------------------
    Public Sub ObjectToGUI(ByVal objEmailMode As DataObjectV41.Device.Address.Parameter.CEmailMode, ByVal objSMime As Boolean, ByVal blnProgram As Boolean, ByVal objSMimeSetting As CSMimeSetting, ByVal adrNo As String, _
                           ByVal objOldSMimeSetting As CSMimeSetting, ByVal devDate As String)


        With objEmailMode
            Me.txtAddress.Text = .ToInfo
        End With


        ' An S/MIME-flagged entry locks both the address box and the certificate buttons; the
        ' buttons follow CanChangeSMIME in dispSMimeStatus.
        If objSMime = True Then
            '扱いはキャビネット同様
            Me.txtAddress.Enabled = False
            CanChangeSMIME = False
        Else
            '通常通り
            Me.txtAddress.Enabled = True
            CanChangeSMIME = True
        End If

        '新しいSMIME設定をコピーする
        mySmimeSetting = objSMimeSetting.Copy

        '旧プログラムかを示すフラグのコピー
        myBlnPrg = blnProgram

        myAdrNo = adrNo

        myOldSmimeSetting = objOldSMimeSetting

        myDevDate = devDate

        '-------------------------------------------------------------------------------
        'SMIME証明書のステータス表示
        '-------------------------------------------------------------------------------
        dispSMimeStatus()
       
    End Sub

    '-----------------------------------------------------------------------------------
    'FUNCTION::::GUI ⇒ Object変換処理
    '-----------------------------------------------------------------------------------
    Public Sub GUIToObject(ByRef objEmailMode As DataObjectV41.Device.Address.Parameter.CEmailMode, ByRef objSMimeSetting As DataObjectV41.Device.Address.Parameter.CSMimeSetting, ByRef smimeExit As Boolean)


        With objEmailMode
            .ToInfo = Me.txtAddress.Text
        End With

        'SMIME
        objSMimeSetting = mySmimeSetting.Copy

        ' Either a missing or an empty certificate counts as "no certificate", matching the test
        ' in dispSMimeStatus.
        If IsNothing(mySmimeSetting.CertData) OrElse mySmimeSetting.CertData.Length = 0 Then
            '無を設定する。
            smimeExit = False
        Else
            smimeExit = True
        End If

    End Sub

    '-----------------------------------------------------------------------------------
    'FUNCTION::::UserControl初期化処理(Form.Load,Form.Shown)
    '-----------------------------------------------------------------------------------
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CEmailMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip, ByVal msgTitle As String)


        '-------------------------------------------------------------------------------
        'E-mailアドレス
        '-------------------------------------------------------------------------------
        Me.txtAddress.InitControl(objDefine.ToInfo, PsaInputText.ControlType.Necessary, Me.lblAddress_Acs, objLabelNecessary, objToolTip)

        '----------------------------------------------------------------------
        'MessageBoxクラス
        '----------------------------------------------------------------------
        myMessageBox = New CMessageBox(msgTitle)

    End Sub

    '----------------------------------------------------------------------
    '証明書削除
    '----------------------------------------------------------------------
    Private Sub btnSMimeDelete_AcsD_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles btnSMimeDelete_AcsD.Click
        ' Only the certificate bytes are cleared. CertSize, AddressNo and AddressType keep their
        ' last values.
        mySmimeSetting.CertData = Nothing


        '-------------------------------------------------------------------------------
        '証明書の状態
        '-------------------------------------------------------------------------------
        dispSMimeStatus()
    End Sub

    '----------------------------------------------------------------------
    '証明書読込
    '----------------------------------------------------------------------
    ''' <summary>
    ''' Reads a certificate file into the working copy of the S/MIME setting and takes the e-mail
    ''' address from the certificate's subject (its "E=" part). A file that is no certificate, or
    ''' one that has expired by the device's date, is refused with Error_SMime_File.
    ''' </summary>
    Private Sub btnSMimeLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using dlgOpen As New OpenFileDialog
            dlgOpen.Filter = "Certificate (*.cer;*.crt;*.der)|*.cer;*.crt;*.der|All (*.*)|*.*"
            ' Cancelling the dialog leaves the setting and the display unchanged.
            If dlgOpen.ShowDialog(Me) <> DialogResult.OK Then
                Return
            End If

            Dim x509 As System.Security.Cryptography.X509Certificates.X509Certificate
            Try
                x509 = New System.Security.Cryptography.X509Certificates.X509Certificate(IO.File.ReadAllBytes(dlgOpen.FileName))
                ' CDate parses both strings with the current culture. A string it cannot parse
                ' throws and lands in the Catch below, giving the same error as an expired
                ' certificate. The certificate is refused only when it expires strictly before the
                ' device date.
                If myDevDate IsNot Nothing AndAlso myDevDate <> "" AndAlso CDate(x509.GetExpirationDateString) < CDate(myDevDate) Then
                    myMessageBox.ShowErrorMsg("Error_SMime_File", "")
                    Return
                End If
            Catch ex As Exception
                myMessageBox.ShowErrorMsg("Error_SMime_File", "")
                Return
            End Try

            ' A successful load replaces any earlier certificate in the working copy. For example,
            ' a 1234-byte certificate gives a CertSize of "1234".
            With mySmimeSetting
                .CertData = x509.GetRawCertData()
                .CertSize = .CertData.Length.ToString
                .AddressNo = myAdrNo
                .AddressType = If(myBlnPrg, "ProgramKey", "Abbr")
            End With

            Dim strAddress As String = GetMailAddressFromCertName(x509.Subject)
            ' The address is overwritten only when the certificate names one and the box is
            ' editable. A subject without an "E" part leaves the typed address as it was.
            If strAddress <> "" AndAlso Me.txtAddress.Enabled Then
                Me.txtAddress.Text = strAddress
            End If
        End Using

        '-------------------------------------------------------------------------------
        '証明書の状態
        '-------------------------------------------------------------------------------
        dispSMimeStatus()
    End Sub

    '----------------------------------------------------------------------
    '-Disposedイベント
    '----------------------------------------------------------------------
    Private Sub UCtlEmail_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        '----------------------------------------------------------------------
        'MessageBoxクラス　Null化
        '----------------------------------------------------------------------
        myMessageBox = Nothing

    End Sub
#End Region

#Region "privateメソッド"
    '-----------------------------------------------------------------------------------
    'FUNCTION::::メンバー初期化処理
    'PARAM   ::::
    '-----------------------------------------------------------------------------------
    Private Sub myInit()

    End Sub

    ''' <summary>
    ''' Shows whether the working copy holds a certificate; load and delete are offered only when
    ''' the entry's S/MIME setting may be changed.
    ''' </summary>
    Private Sub dispSMimeStatus()
        ' The label and the delete button share this test, so delete is offered only when there is
        ' something to remove.
        Dim blnExist As Boolean = mySmimeSetting.CertData IsNot Nothing AndAlso mySmimeSetting.CertData.Length > 0
        If blnExist Then
            Me.lblSMimeStates.Text = CResource.GetResource("EditMode_Registered", "", "")
        Else
            Me.lblSMimeStates.Text = CResource.GetResource("EditMode_Unregistered", "", "")
        End If
        ' Load stays enabled whether or not a certificate exists, so loading again replaces the
        ' current one.
        Me.btnSMimeLoad_AcsD.Enabled = CanChangeSMIME
        Me.btnSMimeDelete_AcsD.Enabled = CanChangeSMIME AndAlso blnExist
    End Sub

    ''' <summary>
    ''' X.509証明書からメールアドレス取得
    ''' </summary>
    ''' <param name="cert"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetMailAddressFromCertName(ByVal cert As String) As String

        Dim tmp As String
        Dim tmpParts As String()
        Dim addr As String
        Dim d As New Hashtable
        Dim altnames As String()

        Try

            ' The subject is split on every comma and then on "=". A part counts only if it splits
            ' into exactly two pieces and its key, trimmed and uppercased, is "E". For example,
            ' "CN=x, E=y" yields the parts "CN=x" and " E=y", and the second returns "y".
            altnames = cert.Split(","c)

            For Each tmp In altnames
                tmpParts = tmp.Split("="c)
                ' A value that itself contains "=" splits into more than two pieces and is not
                ' taken. Only the key is trimmed, not the value.
                If tmpParts.Length = 2 AndAlso tmpParts(0).Trim.ToUpper = "E" Then
                    addr = tmpParts(1)
                    ' The first matching part wins, and any later "E" parts are ignored.
                    Exit For
                Else
                    ' Resetting on every non-matching part keeps addr empty when no part matches.
                    ' An empty subject still gives one part, so addr is always assigned.
                    addr = ""
                End If

            Next

        Catch ex As Exception
            ' Any failure, such as a Nothing subject, yields an empty address, which the caller
            ' treats as "no address found".
            addr = ""
        End Try

        Return addr
    End Function

#End Region

End Class
End Namespace
