' Lets the user pick a fax send mode (Fax or SipFax) and, for SipFax, a color or monochrome device
' type, keeping both choices in two fields that callers read and write through the SendMode and
' DeviceType properties. The fields and the radio buttons are synchronized both ways:
' updateDisplay pushes the fields into the buttons, and the CheckedChanged handlers run updateData
' to pull the buttons back into the fields. After each change, updateEnableDisable greys out the
' device type group whenever plain Fax is selected. The constructor shows the field defaults, Fax
' and Monochrome, before any caller can override them.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Namespace GUI.Main.Controls
''' <summary>
''' ファクス宛先インポートのオプションダイアログ
''' </summary>      
Public Class FFaxOptionSetting
    Inherits System.Windows.Forms.Form

#Region "変数"
    '------------------------------------------------------------------------------
    '　メンバ変数宣言
    '------------------------------------------------------------------------------
    'パラメータ情報
    Private myParameterInfo As CParameterInfo
    'ファクス送信モード
    Private mySendMode As CEnumDefine.SendModeType = CEnumDefine.SendModeType.Fax
    'デバイスタイプ
    Private myDeviceType As CEnumDefine.TargetModelType = CEnumDefine.TargetModelType.Monochrome
#End Region

#Region "コンストラクタ"
    '------------------------------------------------------------------------------
    ' * 関数名 :  New
    ' * 機能　 :  コンストラクタ
    ' * 引数　 :  _ParameterInfo ･･･ パラメータ情報
    ' * 戻り値 :  
    '------------------------------------------------------------------------------
    Public Sub New(ByVal _ParameterInfo As CParameterInfo)

        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' myInit must follow InitializeComponent, because it sets Checked and Enabled on controls
        ' that the designer code creates.
        Call myInit(_ParameterInfo)

    End Sub
#End Region

#Region "初期化関数myInit"
    '------------------------------------------------------------------------------
    ' * 関数名 :  myInit
    ' * 機能　 :  Form初期化時の処理
    ' * 引数　 :  _ParameterInfo ･･･ パラメータ情報
    ' * 戻り値 :  
    '------------------------------------------------------------------------------
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo)
        'パラメータ情報を保持
        myParameterInfo = _ParameterInfo
        ' Reading HelpFolderPath here means that passing Nothing as the parameter info fails with
        ' a NullReferenceException during construction.
        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_480_360, _
                                  btnOK, _
                                  btnCancel, Nothing, _
                                  ToolTip1, HelpProvider1, _
                                  myParameterInfo.HelpFolderPath, True, False, True)
        'データをフォームに表示
        Call updateDisplay()

        'Enableをセットする
        Call updateEnableDisable()
    End Sub
#End Region

#Region "画面表示更新関数updateDisplay"
    '------------------------------------------------------------------------------
    ' * 関数名 :  updateDisplay
    ' * 機能　 :  表示を更新する
    ' * 引数　 :  
    ' * 戻り値 :  
    '------------------------------------------------------------------------------
    Private Sub updateDisplay()
        'ファクス送信モードを初期化
        If mySendMode = CEnumDefine.SendModeType.Fax Then
            ' Setting Checked on a radio button raises CheckedChanged when its state actually
            ' changes, so the handlers below may run updateData here and copy the buttons back
            ' into both fields before this method finishes.
            rdoFax_Acs.Checked = True
        Else
            rdoSipFax_Acs.Checked = True
        End If
        ' The device type buttons are set even in Fax mode, so a stored Color stays selected while
        ' the group is disabled and is still there when SipFax is chosen.
        If myDeviceType = CEnumDefine.TargetModelType.Color Then
            rdoDeviceTypeColor_Acs.Checked = True
        Else
            rdoDeviceTypeMono_Acs.Checked = True
        End If
    End Sub
#End Region

#Region "画面Enable更新関数updateEnableDisable"
    '------------------------------------------------------------------------------
    ' * 関数名 :  updateEnableDisable
    ' * 機能　 :  Enableを更新する
    ' * 引数　 :  
    ' * 戻り値 :  
    '------------------------------------------------------------------------------
    Private Sub updateEnableDisable()
        ' Example: SendMode = SipFax leaves rdoFax_Acs unchecked, so the group is enabled;
        ' switching back to Fax disables the group but keeps its selection.
        If rdoFax_Acs.Checked Then
            grpDeviceTypeSelect.Enabled = False
        Else
            grpDeviceTypeSelect.Enabled = True
        End If
    End Sub
#End Region

#Region "イベントのハンドル"

#Region "rdoFax_Acs_CheckedChanged"
    ''-----------------------------------------------------------------------------------------
    ''関数名　 ：rdoFax_Acs_CheckedChanged
    ''機能　 ： ラジオボタンrdoFax_Acsの選択が変わったときの処理
    ''引数　 ： 
    ''戻り値　 ：  
    ''-----------------------------------------------------------------------------------------
    Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
        'フォームの選択をデータに反映させる
        updateData()
        'Enableをセットする        
        Call updateEnableDisable()
    End Sub
#End Region

#Region "rdoSipFax_Acs_CheckedChanged"
    ''-----------------------------------------------------------------------------------------
    ''関数名　 ：rdoSipFax_Acs_CheckedChanged
    ''機能　 ： ラジオボタンrdoSipFax_Acsの選択が変わったときの処理
    ''引数　 ： 
    ''戻り値　 ：  
    ''-----------------------------------------------------------------------------------------
    Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
        'フォームの選択をデータに反映させる
        updateData()
        'Enableをセットする        
        Call updateEnableDisable()
    End Sub
#End Region

#Region "rdoDeviceTypeColor_Acs_CheckedChanged"
    ''-----------------------------------------------------------------------------------------
    ''関数名　 ：rdoDeviceTypeColor_Acs_CheckedChanged
    ''機能　 ： ラジオボタンrdoDeviceTypeColor_Acsの選択が変わったときの処理
    ''引数　 ： 
    ''戻り値　 ：  
    ''-----------------------------------------------------------------------------------------
    Private Sub rdoDeviceTypeColor_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDeviceTypeColor_Acs.CheckedChanged
        'フォームの選択をデータに反映させる
        updateData()
        'Enableをセットする        
        Call updateEnableDisable()
    End Sub
#End Region

#End Region

#Region "フォーム内部データ更新関数updateData"
    '------------------------------------------------------------------------------
    ' * 関数名 :  updateData
    ' * 機能　 :  ラジオボタン選択によるデータ更新を行う
    ' * 引数　 :  
    ' * 戻り値 :  
    '------------------------------------------------------------------------------
    Private Sub updateData()
        'rdoFax_Acs選択
        If rdoFax_Acs.Checked Then
            '送信モード
            mySendMode = CEnumDefine.SendModeType.Fax
        Else
            '送信モード
            mySendMode = CEnumDefine.SendModeType.SipFax
        End If
        ' Both fields are recomputed from the buttons on every call, whichever button raised the
        ' event, so a field that no longer matches the screen is overwritten with what is shown.
        If rdoDeviceTypeColor_Acs.Checked Then
            'カラー
            myDeviceType = CEnumDefine.TargetModelType.Color
        Else
            'モノクロ
            myDeviceType = CEnumDefine.TargetModelType.Monochrome
        End If
    End Sub
#End Region

#Region "ヘルプ"
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Shows help through the same HelpProvider1 that SetFormStyle received in myInit.
        CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub
#End Region

#Region "メソッドとプロパティ"

    ''' <summary>
    ''' The setter also refreshes the radio buttons, so the display and the returned value agree.
    ''' </summary>
    Public Property SendMode() As CEnumDefine.SendModeType
        Get
            Return mySendMode
        End Get
        Set(ByVal Value As CEnumDefine.SendModeType)
            ' Calling updateEnableDisable directly does not rely on a CheckedChanged event, which
            ' fires only if the assigned value actually changes a button's state.
            mySendMode = Value
            Call updateDisplay()
            Call updateEnableDisable()
        End Set
    End Property

    ''' <summary>
    ''' Like SendMode, the setter stores the value and then refreshes the buttons and the enabled
    ''' state; a DeviceType assigned while in Fax mode is kept and shown in the disabled group.
    ''' </summary>
    Public Property DeviceType() As CEnumDefine.TargetModelType
        Get
            Return myDeviceType
        End Get
        Set(ByVal Value As CEnumDefine.TargetModelType)
            myDeviceType = Value
            Call updateDisplay()
            Call updateEnableDisable()
        End Set
    End Property

#End Region

End Class
End Namespace
