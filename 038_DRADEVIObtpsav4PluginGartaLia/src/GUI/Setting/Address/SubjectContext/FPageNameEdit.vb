' A modal dialog for renaming one entry in a page-name list, keeping the list, the index and a
' label text in its fields. The constructor stores the parameter and device info, styles the form
' and binds the input box to the define item. The caller must then set EditPageName, EditIndex and
' PageLenge before showing it, because the Load handler reads all three to fill the label and the
' text box. OK writes the typed text into the chosen entry and validates it, closing with OK only
' if validation passes. Cancel and Alt+F4 both close with Cancel.
Option Strict On
Option Explicit On
Option Infer Off

' Plug-ins 176, 035, 001 and 170 compile this file too, with IT5PH42PLUGIN, DENEBRENNEVOPH10PLUGIN, AMRPH10PLUGIN or PELMEDOR defined: their names and device data are V6.1.3's, V7.1's, V4.1's and V6.2's (MfpData).
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#End If

Namespace GUI.Setting.Address.SubjectContext
''' <summary>ページ名編集</summary>
''' <remarks></remarks>
Partial Public Class FPageNameEdit
    Inherits Form

#Region "CONSTRUCTOR"
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice, ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)
        InitializeComponent()
        ' Runs after InitializeComponent, since myInit styles and binds controls that the designer
        ' creates.
        myInit(_ParameterInfo, _DeviceInfo, _DefineItem)
    End Sub
#End Region


#Region "変数"
    ''' <summary>パラメーター情報定義クラス</summary>
    ''' <remarks></remarks>
    Private myParameterInfo As CParameterInfo

    ''' <summary>外部から参照される詳細設定(複数）定義クラス</summary>
    ''' <remarks></remarks>
    Private myDeviceInfo As CDevice

    ''' <summary>メッセージボックスクラス</summary>
    ''' <remarks></remarks>
    Private myMessageBox As Library.CMessageBox

    ''' <summary>[プロパティ]編集するページ名情報</summary>
    ''' <remarks></remarks>
    Private myEditPageName As CProgramPageNameList

    ''' <summary>編集開始前のページ情報</summary>
    ''' <remarks></remarks>
    Private myOriginalPageName As CProgramPageNameList

    ''' <summary>編集するインデックス</summary>
    ''' <remarks></remarks>
    Private myEditIndex As Integer

    ''' <summary>コールドレンジ</summary>
    ''' <remarks></remarks>
    Private myPageLenge As String = ""

#End Region

#Region " プロパティ "

    ''' <summary>
    ''' [プロパティ]編集するページ名情報
    ''' </summary>
    ''' <value></value>
    ''' <remarks>[プロパティ]編集するページ名情報</remarks>
    Public Property EditPageName() As MfpData.Device.Address.Parameter.CProgramPageNameList
        Get
            ' Returns the list that GUIToObject edits, so after an OK result the caller reads the
            ' new name at EditIndex from here.
            Return myEditPageName
        End Get
        Set(ByVal Value As MfpData.Device.Address.Parameter.CProgramPageNameList)
            ' Must be set before the form loads, because ObjectToGUI reads this list in the Load
            ' handler.
            myEditPageName = Value
        End Set
    End Property

    ''' <summary>
    ''' [プロパティ]編集開始前のページ名情報
    ''' </summary>
    ''' <value></value>
    ''' <remarks>[プロパティ]編集開始前のページ情報</remarks>
    Public WriteOnly Property OriginalPageName() As MfpData.Device.Address.Parameter.CProgramPageNameList
        Set(ByVal Value As MfpData.Device.Address.Parameter.CProgramPageNameList)
            ' Only stored here; no method in this form reads myOriginalPageName.
            myOriginalPageName = Value
        End Set
    End Property

    ''' <summary>
    ''' [プロパティ]編集するインデックス情報
    ''' </summary>
    ''' <value></value>
    ''' <remarks>[プロパティ]編集するインデックス情報</remarks>
    Public WriteOnly Property EditIndex() As Integer
        Set(ByVal Value As Integer)
            ' The entry position used by both ObjectToGUI and GUIToObject; if it is never set it
            ' stays 0, the first entry.
            myEditIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' [プロパティ]コールドレンジ情報
    ''' </summary>
    ''' <value></value>
    ''' <remarks>[プロパティ]コールドレンジ情報</remarks>
    Public WriteOnly Property PageLenge() As String
        Set(ByVal Value As String)
            ' Shown as-is in lblNumber on Load; if it is not set, the label shows the empty
            ' default.
            myPageLenge = Value
        End Set
    End Property


#End Region

#Region " メソッド "

    ''' <summary>
    ''' [メソッド]初期化
    ''' </summary>
    ''' <param name="_ParameterInfo">[in]パラメーター情報定義クラス</param>
    ''' <param name="_DeviceInfo">[in]外部から参照される詳細設定(複数)定義クラス</param>
    ''' <remarks>[メソッド]初期化</remarks>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice, ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)

        '引数の内部参照保持
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        ' The message box title comes from the parameter info, so this must follow the assignment
        ' of myParameterInfo two lines above.
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)


        'フォームのStyle設定
        Library.CFormUtility.SetFormStyle(Me _
        , Library.CFormUtility.FormSizeType.Size_400_240 _
        , btnOK, btnCancel, Nothing, ttlPageNameInfo _
        , hlpPageNameInfo, myParameterInfo.HelpFolderPath, True, False, True)

        'コントロールの初期化
        Me.InitControl(_DefineItem)

    End Sub

    ''' <summary>
    ''' [メソッド]コントロールの初期化
    ''' </summary>
    ''' <remarks>[メソッド]コントロールの初期化</remarks>
    Private Sub InitControl(ByVal _DefineItem As Define.Objects.Defines.Parameter.CDefineItem)

        ' The input box is tied to the define item and to lblTitle_Acs and ttlPageNameInfo, so its
        ' behaviour follows the definition passed to the constructor.
        txtPageName.InitControl(_DefineItem, GUI.UserComponent.PsaInputText.ControlType.TextBox, lblTitle_Acs, Nothing, Me.ttlPageNameInfo)

    End Sub

    ''' <summary>
    ''' [メソッド]オブジェクトからGUIへのセット
    ''' </summary>
    ''' <remarks>[メソッド]オブジェクトからGUIへのセット</remarks>
    Private Sub ObjectToGUI()

        ''ページ名
        Dim objLocalPageNameLst As CProgramPageNameList
        ' Reads the list held by the EditPageName property.
        objLocalPageNameLst = Me.myEditPageName
        lblNumber.Text = myPageLenge
        ' The name at myEditIndex fills the text box; with an index of 2, the third entry's name
        ' is shown for editing.
        txtPageName.Text = CStr(objLocalPageNameLst.Item(myEditIndex).Name)
        ' This clears only the local reference; myEditPageName still holds the list.
        objLocalPageNameLst = Nothing
    End Sub

    ''' <summary>
    ''' [メソッド]GUIからオブジェクトへのセット
    ''' </summary>
    ''' <remarks>[メソッド]GUIからオブジェクトへのセット</remarks>
    Private Sub GUIToObject(ByRef objPageNameList As CProgramPageNameList)

        ''ページ名
        Dim objLocalPageNameLst As CProgramPageNameList
        objLocalPageNameLst = objPageNameList
        ' The typed text goes straight into the entry, before any validation, so a rejected name
        ' stays in the list until the user corrects it or cancels.
        objLocalPageNameLst.Item(myEditIndex).Name = CStr(txtPageName.Text)
        ' This drops only the local variable; the edited entry stays in objPageNameList.
        objLocalPageNameLst = Nothing

    End Sub
#End Region


#Region " コントロールイベント "

    ''' <summary>
    ''' [イベント]OKボタンクリック
    ''' </summary>
    ''' <param name="sender">[in]ボタン本体</param>
    ''' <param name="e">[in]イベントハンドラ</param>
    ''' <remarks>[イベント]OKボタンクリック</remarks>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'bug 885
        Dim errMsg As String = ""
        ''GUI画面からのオブジェクトセット 
        Me.GUIToObject(Me.myEditPageName)

        ' The entry already holds the new text from GUIToObject, so this validates what the user
        ' typed; errMsg starts empty and is then shown in the error box.
        If Utility.CSubjectContent.Validator(Me.myEditPageName(myEditIndex), errMsg) = False Then
            ' The focus returns to the text box and the dialog stays open, because DialogResult is
            ' not set on this path.
            txtPageName.Focus()
            myMessageBox.ShowErrorMsg(errMsg, "")
            Return
        End If

        '処理結果OKを登録し、終了する
        Me.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' [イベント]キャンセルボタンクリック
    ''' </summary>
    ''' <param name="sender">[in]ボタン本体</param>
    ''' <param name="e">[in]イベントハンドラ</param>
    ''' <remarks>[イベント]キャンセルボタンクリック</remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult on a modal form closes it, so the caller sees Cancel.
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' [イベント]フォームロード
    ''' </summary>
    ''' <param name="sender">[in]ボタン本体</param>
    ''' <param name="e">[in]イベントハンドラ</param>
    ''' <remarks>[イベント]フォームロード</remarks>
    Private Sub FSingleEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loading fills the controls from the list, index and label text that the caller set after
        ' construction.
        ObjectToGUI()
    End Sub

#Region " キーイベント "

    ''' <summary>
    ''' [イベント]特定キーを押下時に処理を取り消す
    ''' </summary>
    ''' <param name="sender">[in]ボタン本体</param>
    ''' <param name="e">[in]イベントハンドラ</param>
    ''' <remarks>[イベント]特定キーを押下時に処理を取り消す</remarks>
    Private Sub FSingleEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'ALT-F4キーが押されたらキャンセル処理を行う
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            ' Alt+F4 is routed through the Cancel button, so it takes the same path as
            ' btnCancel_Click and returns Cancel.
            btnCancel.PerformClick()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' [イベント]ヘルプリンククリック
    ''' </summary>
    ''' <param name="sender">[in]ボタン本体</param>
    ''' <param name="e">[in]イベントハンドラ</param>
    ''' <remarks>[イベント]ヘルプリンククリック</remarks>
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help for this dialog, using the same hlpPageNameInfo that myInit passed to
        ' SetFormStyle with the help folder path.
        Library.CFormUtility.DoShowHelp(Me, hlpPageNameInfo)
    End Sub

#End Region

End Class

End Namespace
