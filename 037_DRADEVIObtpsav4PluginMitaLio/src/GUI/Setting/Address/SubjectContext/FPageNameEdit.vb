' Shows a modal dialog that edits the name of one entry in a program page name list. The caller
' builds the form, then assigns EditPageName and EditIndex before showing it. On Load, that
' entry's index and name are copied into the label and text box. OK writes the typed name back
' into the same list object, validates it, and closes with DialogResult.OK only when validation
' passes. Cancel, or Alt+F4, closes with DialogResult.Cancel.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects
Imports PSA4 = DRADEVIO.bt.psa.v4

Namespace GUI.Setting.Address.SubjectContext
Public Class FPageNameEdit

    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As PSA4.DataObjectV401.CDevice
    Private myMessageBox As Library.CMessageBox
    Private myEditPageName As CProgramPageNameList
    Private myOriginalPageName As CProgramPageNameList
    ''' <summary>
    ''' Position of the edited entry within myEditPageName. ObjectToGUI, GUIToObject and the OK
    ''' validation all read the entry at this position.
    ''' </summary>
    Private myEditIndex As Integer
#Region "[Property]"
    ''' <summary>
    ''' The list is edited in place, not copied, so after OK the caller reads the new name from the
    ''' same object it passed in.
    ''' </summary>
    Public Property EditPageName() As CProgramPageNameList
        Get
            Return myEditPageName
        End Get
        Set(ByVal Value As CProgramPageNameList)
            myEditPageName = Value
        End Set
    End Property
    Public WriteOnly Property OriginalPageName() As CProgramPageNameList
        Set(ByVal Value As CProgramPageNameList)
            myOriginalPageName = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads, because ObjectToGUI reads it on Load. If it is never set
    ''' it stays 0, the first entry.
    ''' </summary>
    Public WriteOnly Property EditIndex() As Integer
        Set(ByVal Value As Integer)
            myEditIndex = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="_ParameterInfo"></param>
    ''' <param name="_DeviceInfo"></param>
    ''' <param name="_DefineItem"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, _
                                     ByVal _DeviceInfo As PSA4.DataObjectV401.CDevice, _
                                     ByVal _DefineItem As Defines.Parameter.CDefineItem)

        InitializeComponent()

        ' Runs after InitializeComponent because myInit and InitControl use the designer-created
        ' buttons, labels and text box.
        Call Me.myInit(_ParameterInfo, _DeviceInfo, _DefineItem)

    End Sub
#End Region

    ''' <summary>
    ''' Initialize form
    ''' </summary>
    ''' <param name="_ParameterInfo"></param>
    ''' <param name="_DeviceInfo"></param>
    ''' <param name="_DefineItem"></param>
    ''' <remarks></remarks>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, _
                       ByVal _DeviceInfo As PSA4.DataObjectV401.CDevice, _
                       ByVal _DefineItem As Defines.Parameter.CDefineItem)

        '  <--- 変数の初期化
        Me.myParameterInfo = _ParameterInfo
        Me.myDeviceInfo = _DeviceInfo

        ' Create message box
        Me.myMessageBox = New Library.CMessageBox(Me.myParameterInfo.MessageBoxTitle)

        Call Library.CFormUtility.SetFormStyle(Me, _
                                               Library.CFormUtility.FormSizeType.Size_400_240, _
                                               Me.btnOK, _
                                               Me.btnCancel, _
                                               Nothing, _
                                               Me.ttlPageNameInfo, _
                                               Me.hlpPageNameInfo, _
                                               Me.myParameterInfo.HelpFolderPath, _
                                               True, _
                                               False, _
                                               True)

        'コントロールの初期化
        Call Me.InitControl(_DefineItem)

    End Sub

#Region "<Object Setting> GUIへのデータ設定"
    ''' <summary>
    ''' Object data is set to GUI.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObjectToGUI()
        Dim objPageNameList As CProgramPageNameList
        objPageNameList = myEditPageName
        ' Index is a string, left-padded with zeros to two characters: "3" shows as "03", while
        ' "12" is unchanged.
        Me.lblNumber.Text = objPageNameList.Item(myEditIndex).Index.PadLeft(2, "0"c)
        Me.txtPageName.Text = objPageNameList.Item(myEditIndex).Name
        objPageNameList = Nothing
    End Sub
#End Region

#Region "Init Control"
    ''' <summary>
    ''' 全コントロールの初期化
    ''' </summary>
    ''' <param name="_DefineItem"></param>
    ''' <remarks></remarks>
    Private Sub InitControl(ByVal _DefineItem As Defines.Parameter.CDefineItem)

        ' Sets up the name text box as a popup-type input, driven by the define item and linked to
        ' the access title label and the info title.
        Call txtPageName.InitControl( _
        _DefineItem, GUI.UserComponent.PsaInputText.ControlType.Popup, _
        Me.lblTitle_Acs, _
        Nothing, _
        Me.ttlPageNameInfo)

    End Sub

#End Region
#Region "<Object Setting> オブジェクトへのデータ設定"
    ''' <summary>
    ''' Copies only the text box into the entry's Name. The entry's Index is never changed by this
    ''' dialog.
    ''' </summary>
    Private Sub GUIToObject(ByRef objPageNameList As CProgramPageNameList)
        objPageNameList.Item(myEditIndex).Name = Me.txtPageName.Text
    End Sub
#End Region

#Region "<Event>"
    ''' <summary>
    ''' OKボタンを押した時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sErrMsg As String = ""

        ' The name is written before validation so the validator checks what the user typed. As a
        ' result, a rejected name stays in the list entry even if the user later cancels.
        Call GUIToObject(myEditPageName)

        ' On failure, focus returns to the text box and the error is shown. DialogResult is left
        ' unset, so the dialog stays open for correction.
        If Not Utility.CSubjectContent.Validator(myEditPageName.Item(myEditIndex), sErrMsg) = True Then
            txtPageName.Focus()
            myMessageBox.ShowErrorMsg(sErrMsg, "")
            Return
        End If

        ' Setting DialogResult on a modal form closes it and returns OK to the ShowDialog caller.
        Me.DialogResult = DialogResult.OK

    End Sub
    ''' <summary>
    ''' Cancelボタンを押した時のイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生元オブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'ダイアログの選択（return値）
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Load runs when the form is first shown, so EditPageName and EditIndex must be assigned
    ''' between construction and display.
    ''' </summary>
    Private Sub FSingleEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Object to GUI
        Call ObjectToGUI()
    End Sub

    Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'Altキーが押されているとき
        If (e.Alt = True) Then
            'キーから、バーチャルキーコードに変換して、調査
            Select Case e.KeyCode
                ' Alt+F4 is routed through the Cancel button, so it yields the same
                ' DialogResult.Cancel as clicking Cancel.
                Case Keys.F4
                    btnCancel.PerformClick()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Opens help using the help control that myInit passed to SetFormStyle together with the help
    ''' folder path.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        '  <--- Help表示
        Library.CFormUtility.DoShowHelp(Me, Me.hlpPageNameInfo)
    End Sub

#End Region


End Class
End Namespace
