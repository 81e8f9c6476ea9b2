' Plug-ins 173, 176 and 035 compile this file too, with IOPPH20PLUGIN (V3.4's tracks), IT5PH42PLUGIN (V6.1.3's) and DENEBRENNEVOPH10PLUGIN (V7.1's) defined, and their own edit states.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
#End If

Namespace GUI.Setting.Authentication.UserControl
''' <summary>
''' A combo box for choosing a track name, paired with an edit checkbox: SetData loads a value and
''' sets the checkbox, GetData reads the value back, and the checkbox's state decides whether the
''' combo is enabled.
''' </summary>
Public Class UCtlListSelect
    Inherits System.Windows.Forms.UserControl

#Region "構築／破棄"
    '-----------------------------------------------------------------------------
    ' 機能　：コンストラクター
    ' 引数　：なし
    ' 戻り値：なし 
    '-----------------------------------------------------------------------------
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
#End Region

#Region "プロパティ"
    '-----------------------------------------------------------------------------
    ' 機能　：ラベル名設定のプロパティ
    ' 　　　：Getで取得 設定はSetにて行う
    ' 　　　：Getの内容にてデバイス間初期化処理を吸収
    '-----------------------------------------------------------------------------
    Public Property LabelTitle() As String
        Get
            Return Me.lblTitle_Acs.Text
        End Get
        Set(ByVal value As String)
            Me.lblTitle_Acs.Text = value
        End Set
    End Property

    '-----------------------------------------------------------------------------
    ' 機能　：値編集可能状態を設定するプロパティ
    ' 　　　：設定はSetにて行う　Getの内容にてデバイス間初期化処理を吸収
    '-----------------------------------------------------------------------------
    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return cmbData.DropDownStyle
        End Get
        Set(ByVal value As ComboBoxStyle)
            cmbData.DropDownStyle = value
        End Set
    End Property
#End Region

#Region "メソッド"
    '-----------------------------------------------------------------------------
    ' 機能　：コンボボックス初期化
    ' 引数　：objTrackInfoCollection - トラック情報
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Public Sub InitCombo(ByVal objTrackInfoCollection As CTrackInfoCollection)
        ' The list always starts with an empty entry, so SetData can select "" to show no track.
        Dim objComboBoxListItemCollection As New CComboBoxListItemCollection()

        objComboBoxListItemCollection.Add(New CComboBoxListItem("", ""))

        ' Deleted tracks are skipped; each remaining track name serves as both the display text
        ' and the value.
        For Each objTrackInfo As CTrackInfo In objTrackInfoCollection
            With objTrackInfo.TrackSetting
                If Not objTrackInfo.IsDeleted() Then
                    objComboBoxListItemCollection.Add(New CComboBoxListItem(.TrackName, .TrackName))
                End If
            End With
        Next

        With Me.cmbData
            ' BeginUpdate/EndUpdate suspend repainting while the list is replaced.
            .BeginUpdate()

            ' The DataSource must be cleared first, because WinForms does not allow Items to be
            ' modified while a DataSource is bound.
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = objComboBoxListItemCollection
            ' These strings are property names that the combo looks up on each CComboBoxListItem
            ' to get its text and its value.
            .DisplayMember = "DisplayMember"
            .ValueMember = "ValueMember"

            .EndUpdate()
        End With
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：コントロール初期設定値のセット
    ' 引数　：objToolTip - ツールチップ
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Public Sub InitControl(ByRef objToolTip As ToolTip)
        UserComponent.CCheckBox.InitControl(chkEdit_Acs, objToolTip)
        UserComponent.CComboBox.InitControl(Nothing, cmbData, lblTitle_Acs, objToolTip)
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：値のセット
    ' 引数　：strData - 設定値
    ' 　　　：objComboBox - チェックボックスオプション情報
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Public Sub SetData(ByVal strData As String, ByVal objComboBox As CComboBox)
        ' When Equals is set, the value is selected by ValueMember; if no entry matches,
        ' SelectedValue stays Nothing and the raw text is shown instead, for example a track name
        ' that is not in the list.
        If objComboBox.Equals Then
            With Me.cmbData
                .SelectedValue = strData
                If .SelectedValue Is Nothing Then
                    .Text = strData
                End If
                .Enabled = True
            End With

            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            With Me.cmbData
                ' Selects the empty first entry, with the Text fallback in case no entry matches.
                .SelectedValue = ""
                If .SelectedValue Is Nothing Then
                    .Text = ""
                End If
                ' Set directly rather than through CheckedChanged, since setting an
                ' already-Unchecked state raises no event.
                .Enabled = False
            End With

            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：値の取得
    ' 引数　：strData - 設定値
    ' 　　　：objComboBox - チェックボックスオプション情報
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Public Sub GetData(ByRef strData As String, ByRef objComboBox As CComboBox)
        If chkEdit_Acs.Checked Then

            With Me.cmbData
                ' CStr of a missing selection gives Nothing, so typed text that matches no entry
                ' is returned through .Text.
                strData = CStr(.SelectedValue)

                If strData Is Nothing Then
                    strData = .Text
                End If
            End With

            objComboBox.Equals = True
            objComboBox.CheckState = CheckState.Checked
        Else
            ' Unchecked returns an empty string and clears Equals, and leaves
            ' objComboBox.CheckState as it was.
            strData = ""

            objComboBox.Equals = False
        End If
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：ベースコントロールとユーザーコントロール内のEnabledの設定
    ' 　　　：チェックボックス選択時にチェックボックスとコンボボックスを活性化させる
    ' 引数　：sender - オブジェクト
    ' 　　　：e――イベント
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        ' Keeps the combo enabled exactly while the edit checkbox is checked.
        Me.cmbData.Enabled = chkEdit_Acs.Checked
    End Sub
#End Region

End Class
End Namespace
