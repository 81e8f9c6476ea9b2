' Plug-ins 173, 176, 035, 001 and 170 compile this file too, with IOPPH20PLUGIN, IT5PH42PLUGIN, DENEBRENNEVOPH10PLUGIN, AMRPH10PLUGIN or PELMEDOR defined: their names and device data are V3.4's, V6.1.3's, V7.1's, V4.1's and V6.2's (MfpData).
Imports DRADEVIO.bt.psa.v4.Resource.Define
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.UserComponent
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
#End If

Namespace GUI.Setting.Address.SubjectContext
''' <summary>
''' Dialog for editing the text of one entry in a scan's content setting list. The caller sets
''' EditScan and EditIndex before showing it, and on Load the entry at that index fills the number
''' label and the multi-line text box. OK rejects blank text, copies the text back into the same
''' entry of EditScan and then runs the subject-content validator over the whole scan. The dialog
''' closes with OK only if both checks pass. Cancel and Alt+F4 close with Cancel and never call the
''' copy-back step.
''' </summary>
Public Class FContentEdit

#Region "Private Properties"
    'Parameter Information
    Dim myParameterInfo As CParameterInfo

    'Sub New()時のデバイス情報
    Dim myDeviceInfo As MfpData.CDevice

    'メッセージ表示クラス
    Dim myMessageBox As CMessageBox

    ' 編集データ
    Dim myEditScan As CScan
    ' 元データ
    Dim myOriginalScan As CScan
    ' 編集インデックス
    Dim myEditIndex As Integer
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The designer controls must exist before myInit styles the form and binds the text box, so
    ''' InitializeComponent runs first. The data to edit is not passed here; it arrives through the
    ''' properties before Load.
    ''' </summary>
    Sub New(ByVal _ParameterInfo As CParameterInfo, _
            ByVal _DeviceInfo As MfpData.CDevice, _
            ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)

        ' 設計に必要。
        InitializeComponent()

        ' 変数初期化
        myInit(_ParameterInfo, _DeviceInfo, _DefineItem)
    End Sub
#End Region


#Region "Property"

    ''' <summary>
    ''' Must be set before the form loads, because Load reads its ContentSettingList; OK writes the
    ''' edited text into this object.
    ''' </summary>
    Public Property EditScan() As CScan
        Get
            Return myEditScan
        End Get
        Set(ByVal Value As CScan)
            myEditScan = Value
        End Set
    End Property

    Public WriteOnly Property OriginalScan() As CScan
        Set(ByVal Value As CScan)
            myOriginalScan = Value
        End Set
    End Property

    ''' <summary>
    ''' Position in ContentSettingList used by both Load and OK; it must be a valid index for that
    ''' list whenever either of them runs.
    ''' </summary>
    Public WriteOnly Property EditIndex() As Integer
        Set(ByVal Value As Integer)
            myEditIndex = Value
        End Set
    End Property
#End Region


#Region "PrivateProcedure"

    ''' <summary>
    ''' 変数初期化
    ''' </summary>
    ''' <param name="_ParameterInfo">パラメータ情報</param>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, _
                       ByVal _DeviceInfo As MfpData.CDevice, _
                       ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)

        ' パラメータ情報退避
        Me.myParameterInfo = _ParameterInfo

        ' デバイス情報退避
        Me.myDeviceInfo = _DeviceInfo

        'メッセージボックスクラス
        myMessageBox = New CMessageBox(Me.myParameterInfo.MessageBoxTitle)

        ' フォームスタイルの設定
        CFormUtility.SetFormStyle(Me, _
                                  CFormUtility.FormSizeType.Size_400_240, _
                                  btnOK, btnCancel, Nothing, _
                                  ttlMailAddInfo, _
                                  hlpMailAddInfo, _
                                  Me.myParameterInfo.HelpFolderPath, True, False, True)

        ' 画面項目初期化
        InitControl(_DefineItem)

    End Sub

    ''' <summary>
    ''' 画面項目初期化
    ''' </summary>
    ''' <param name="_DefineItem">各項目の属性定義</param>
    Private Sub InitControl(ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)
        ' Binds the text box to its item definition as a multi-line input, together with the title
        ' label, the required-mark label and the group title it works with.
        txtMailInfo.InitControl(_DefineItem, PsaInputText.ControlType.ieMultiLine, lblTitle_Acs, lblNecessary, ttlMailAddInfo)
        ' Puts an asterisk before the label's last character, so "Content:" becomes "Content*:".
        ' The label text must not be empty, because Insert with index -1 throws.
        lblTitle_Acs.Text = lblTitle_Acs.Text.Insert(lblTitle_Acs.Text.Length - 1, "*")
    End Sub

    ''' <summary>
    ''' データ表示
    ''' </summary>
    Private Sub ObjectToGUI()
        With Me.myEditScan
            ' PadLeft gives the number at least two digits: "3" becomes "03", while "12" and
            ' longer values stay unchanged.
            Me.lblNumber.Text = .ContentSettingList.Item(myEditIndex).ContentNo.PadLeft(2, "0"c)
            Me.txtMailInfo.Text = .ContentSettingList.Item(myEditIndex).Content
        End With
    End Sub

    ''' <summary>
    ''' 編集データの受け渡し
    ''' </summary>
    ''' <param name="objScan">デバイスオブジェクト</param>
    Private Sub GUIToObject(ByRef objScan As CScan)
        With objScan
            ' Only Content is written back; ContentNo and the other entries in the list keep their
            ' values.
            .ContentSettingList.Item(myEditIndex).Content = Me.txtMailInfo.Text
        End With
    End Sub
#End Region

#Region "Event"

    ''' <summary>
    ''' OKボタンクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Starts empty; whatever it holds after Validator returns false is shown as the error
        ' message code.
        Dim msgCode As String = ""

        '必須入力チェック
        If Trim(Me.txtMailInfo.Text) = "" Then
            ' Whitespace-only text counts as empty because it is trimmed before the check, and
            ' nothing is written to EditScan in this case.
            Me.myMessageBox.ShowErrorMsg("ValidateError_Neccesary", "")
            Me.txtMailInfo.Focus()
            Exit Sub
        End If


        ' The text is copied into the scan before validation because the validator checks the scan
        ' object, not the text box. If validation then fails, the new text stays in EditScan.
        GUIToObject(myEditScan)


        'オブジェクトのチェック
        If Not Utility.CSubjectContent.Validator(myEditScan, msgCode) Then
            ' Focus returns to the text box so the user can correct the entry, and the form stays
            ' open.
            Me.txtMailInfo.Focus()
            Me.myMessageBox.ShowErrorMsg(msgCode, "")
            Exit Sub
        End If

        ' Setting DialogResult closes a form shown with ShowDialog and reports OK to the caller.
        Me.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' キャンセルボタンクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes the dialog without copying the text box back into EditScan.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' フォームロード時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FSingleEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the controls from EditScan at EditIndex, so both must be set before the form is
        ' shown.
        ObjectToGUI()
    End Sub

    ''' <summary>
    ''' キー押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 is routed through the Cancel button, so this way of closing also ends with a
        ' Cancel result.
        If (e.Alt AndAlso e.KeyCode = Keys.F4) Then btnCancel.PerformClick()
    End Sub

    ''' <summary>
    ''' ヘルプリンククリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Uses the same help control that myInit passed to SetFormStyle together with the help
        ' folder path.
        CFormUtility.DoShowHelp(Me, Me.hlpMailAddInfo)
    End Sub
#End Region


End Class
End Namespace
