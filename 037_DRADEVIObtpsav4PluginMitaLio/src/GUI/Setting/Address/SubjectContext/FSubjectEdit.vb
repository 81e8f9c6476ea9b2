' Plug-ins 173, 172, 176, 035 and 170 compile this file too, with IOPPH20PLUGIN, IOPPH10PLUGIN, IT5PH42PLUGIN, DENEBRENNEVOPH10PLUGIN or PELMEDOR defined: their names and device data are V3.4's, V4.0's, V6.1.3's, V7.1's and V6.2's (MfpData).
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV34
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV40
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV71
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV401
#End If

Namespace GUI.Setting.Address.SubjectContext
''' <summary>
''' A modal dialog that edits the title of one entry in a scan setting's subject list. The caller
''' sets EditScan and EditIndex before showing it. On Load, ObjectToGUI fills the number label and
''' text box from that entry. OK rejects a blank title, writes the text into the same EditScan
''' object through GUIToObject, and then runs CSubjectContent.Validator over the whole scan. The
''' dialog closes with OK only when both checks pass. The title is written before validation, so a
''' rejected value stays in EditScan even if the user then cancels.
''' </summary>
Public Class FSubjectEdit

    ' パラメータ保管クラス
    Private myParameterInfo As CParameterInfo

    ' デバイス情報オブジェクト
    Private myDeviceInfo As CDevice

    ' メッセージボックスオブジェクト
    Private myMessageBox As Library.CMessageBox

    ' 編集スキャン設定
    Private myEditScan As Device.AdminSetting.Permanent.CScan
    Private myOriginalScan As Device.AdminSetting.Permanent.CScan
    ''' <summary>
    ''' Index into SubjectSettingList, shared by loading and saving; it stays 0 unless EditIndex is
    ''' set before Load.
    ''' </summary>
    Private myEditIndex As Integer

    Public Sub New(ByVal _ParameterInfo As CParameterInfo, _
                   ByVal _DeviceInfo As CDevice, _
                   ByVal _DefineItem As CDefineItem)

        MyBase.New()

        'この呼び出しは必須です。
        InitializeComponent()

        ' Runs after InitializeComponent because myInit styles and binds controls that must
        ' already exist.
        myInit(_ParameterInfo, _DeviceInfo, _DefineItem)

    End Sub

#Region ".Properties"

    ''' <summary>
    ''' GUIToObject writes into the object held here, so the caller reads the edited title back
    ''' through this property.
    ''' </summary>
    Public Property EditScan() As Device.AdminSetting.Permanent.CScan
        Get
            Return myEditScan
        End Get
        Set(ByVal Value As Device.AdminSetting.Permanent.CScan)
            myEditScan = Value
        End Set
    End Property
    Public WriteOnly Property OriginalScan() As Device.AdminSetting.Permanent.CScan
        Set(ByVal Value As Device.AdminSetting.Permanent.CScan)
            myOriginalScan = Value
        End Set
    End Property
    Public WriteOnly Property EditIndex() As Integer
        Set(ByVal Value As Integer)
            myEditIndex = Value
        End Set
    End Property
#End Region


#Region ".Methods"

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <param name="_ParameterInfo">パラメータ保管クラス</param>
    ''' <param name="_DeviceInfo">デバイス情報オブジェクト</param>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice, ByVal _DefineItem As CDefineItem)

        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo

        ' Every error message in this dialog is shown through this box, under the title taken from
        ' the parameter info.
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)

        'FormサイズをSizeTypeに応じて設定し、Escキーに対してのボタンの動作を設定する。
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_400_240, Me.btnOK, Me.btnCancel, Nothing, Me.ttlMailAddInfo, Me.hlpMailAddInfo, myParameterInfo.HelpFolderPath, True, False, True)

        ' Binds txtMailInfo to the define item as string input. It also inserts "*" before the
        ' label's last character, so "Subject:" becomes "Subject*:".
        InitControl(_DefineItem)

    End Sub
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'コンポーネント初期処理
    '　機能：コンポーネント初期処理
    '　引数：_DefineItem : コンポーネントデータ
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub InitControl(ByVal _DefineItem As CDefineItem)

        'コントロール
        txtMailInfo.InitControl(_DefineItem, _
                                GUI.UserComponent.PsaInputText.ControlType.String, _
                                lblTitle_Acs, lblNecessary, ttlMailAddInfo)
        'コントロールに必須マークを追加
        lblTitle_Acs.Text = lblTitle_Acs.Text.Insert(lblTitle_Acs.Text.Length - 1, "*")

    End Sub

    ''' <summary>
    ''' オブジェクトからGUIへの値の設定
    ''' </summary>
    Private Sub ObjectToGUI()

        ' Runs at Load, so EditScan and EditIndex must already be set; an index outside the list
        ' raises. SubjectNo is padded to two characters, so "3" shows as "03" while "12" is
        ' unchanged.
        With myEditScan

            'No.を設定し前に0を追加して2桁にする
            lblNumber.Text = .SubjectSettingList(myEditIndex).SubjectNo.PadLeft(2, "0"c)

            txtMailInfo.Text = .SubjectSettingList(myEditIndex).SubjectTitle

        End With

    End Sub


    ''' <summary>
    ''' GUIからオブジェクトへの値の設定
    ''' </summary>
    Private Sub GUIToObject(ByRef objScan As Device.AdminSetting.Permanent.CScan)

        With objScan
            ' Only SubjectTitle is overwritten; SubjectNo and the other list entries are left as
            ' they were.
            .SubjectSettingList(myEditIndex).SubjectTitle = txtMailInfo.Text
        End With

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Starts empty; when Validator fails, the value it holds is used as the message id shown
        ' to the user.
        Dim errorid As String = ""

        '必須入力チェック
        If Trim(txtMailInfo.Text) = "" Then
            ' Trim makes an entry of only spaces count as missing, and focus returns to the box so
            ' it can be corrected.
            myMessageBox.ShowErrorMsg("ValidateError_Neccesary", "")
            txtMailInfo.Focus()
            Exit Sub
        End If

        'オブジェクトに設定
        GUIToObject(myEditScan)

        ' Validation sees the scan with the new title already in place, so it can check the entry
        ' against the rest of the list.
        If Not CSubjectContent.Validator(myEditScan, errorid) Then
            txtMailInfo.Focus()
            myMessageBox.ShowErrorMsg(errorid, "")
            Exit Sub
        End If
        ' Setting DialogResult closes the modal form; this is reached only after both checks pass.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

#End Region

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'キャンセル
        DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub FSingleEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ObjectToGUI()

    End Sub

    Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.Alt AndAlso e.KeyCode = System.Windows.Forms.Keys.F4 Then
            ' Alt+F4 is routed through the Cancel button so the form closes with a Cancel result.
            btnCancel.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Opens help for the topic set on hlpMailAddInfo, the same control handed to SetFormStyle with
    ''' the help folder path.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        'HELP表示
        Library.CFormUtility.DoShowHelp(Me, hlpMailAddInfo)

    End Sub

End Class
End Namespace
